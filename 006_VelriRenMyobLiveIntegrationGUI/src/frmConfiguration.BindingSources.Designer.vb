Imports VelriRen.MyobLiveIntegration.MYOBLive


Partial Class frmConfiguration
    Inherits System.Windows.Forms.Form

    Private WithEvents companyFileBindingSource As System.Windows.Forms.BindingSource
    Private WithEvents myobLibraryFileBindingSource As System.Windows.Forms.BindingSource
End Class
