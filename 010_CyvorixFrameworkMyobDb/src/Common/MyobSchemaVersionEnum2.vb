' Schema versions exposed to COM, each tagged with its number through MyobSchemaVersion and given
' an explicit value.
Imports System.Runtime.InteropServices

Namespace Common

    <ComVisible(True)> _
    <Guid("E796DB03-7BC6-49f4-8FBB-F80AA183D8BB")> _
    Public Enum MyobSchemaVersionEnum2
        <MyobSchemaVersion(8.0)> Version80 = 0
        <MyobSchemaVersion(10.4)> Version104 = 1
        <MyobSchemaVersion(11.1)> Version111 = 2
        ''' <summary>
        ''' Values do not follow version order: Version130 is 4 but Version124 is 5, so comparing
        ''' enum values does not compare versions.
        ''' </summary>
        <MyobSchemaVersion(12.0)> Version120 = 3
        <MyobSchemaVersion(13.0)> Version130 = 4
        <MyobSchemaVersion(12.4)> Version124 = 5
        <MyobSchemaVersion(12.5)> Version125 = 6
        <MyobSchemaVersion(13.5)> Version135 = 7
        <MyobSchemaVersion(14.0)> Version140 = 8
    End Enum

End Namespace
