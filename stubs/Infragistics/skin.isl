<?xml version="1.0" encoding="utf-8"?>
<!-- Placeholder application style library for the Infragistics stand-in: no styles, plain Windows Forms looks. -->
<styleLibrary />
