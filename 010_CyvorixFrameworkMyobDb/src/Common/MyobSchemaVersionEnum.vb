' Obsolete list of product editions exposed to COM, each tagged with a schema number through
' MyobSchemaVersion and given an explicit value from 0 to 16.
Imports System.Runtime.InteropServices

Namespace Common

    ''' <summary>
    ''' Defines the known versions of Myob
    ''' </summary>
    <Guid("874F6A99-9A4A-4370-83AB-2A9B32BAD659")> _
    <ComVisible(True), Obsolete("Use MyobSchemaVersionEnum2 instead.")> _
    Public Enum MyobSchemaVersionEnum
        ''' <summary>
        ''' Editions share schema numbers: Enterprise4, Premier10 and Accounting16 all carry 10.4,
        ''' so a schema number alone does not pick out one member.
        ''' </summary>
        <MyobSchemaVersion(10.4)> Enterprise4 = 0
        <MyobSchemaVersion(11.1)> Enterprise5 = 1
        <MyobSchemaVersion(12.4)> Enterprise6 = 2
        <MyobSchemaVersion(12.5)> Enterprise65 = 3
        <MyobSchemaVersion(13.5)> Enterprise19 = 4
        ''' <summary>
        ''' Values follow edition groups, not schema order: Premier9 is 5 but carries 8.0, lower
        ''' than the 10.4 of Enterprise4 at 0.
        ''' </summary>
        <MyobSchemaVersion(8.0)> Premier9 = 5
        <MyobSchemaVersion(10.4)> Premier10 = 6
        <MyobSchemaVersion(11.1)> Premier11 = 7
        <MyobSchemaVersion(12.4)> Premier12 = 8
        <MyobSchemaVersion(12.5)> Premier125 = 9
        <MyobSchemaVersion(13.5)> Premier19 = 10
        <MyobSchemaVersion(8.0)> Accounting15 = 11
        <MyobSchemaVersion(10.4)> Accounting16 = 12
        <MyobSchemaVersion(11.1)> Accounting17 = 13
        <MyobSchemaVersion(12.4)> Accounting18 = 14
        <MyobSchemaVersion(12.5)> Accounting185 = 15
        <MyobSchemaVersion(13.5)> Accounting19 = 16
    End Enum


End Namespace
