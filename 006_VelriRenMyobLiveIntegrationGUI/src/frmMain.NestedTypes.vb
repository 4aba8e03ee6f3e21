' Holds the main form's nested types: two mode enums and a matcher that tests whether an export
' result belongs to a given grid row. The matcher keeps the row in a field, so a single-argument
' method can serve as a predicate over result items.
Option Strict Off
Option Explicit On

Imports VelriRen.MyobLiveIntegration.BLL
Imports VelriRen.MyobLiveIntegration.MYOBLive
Imports VelriRen.MyobLiveIntegration.CW
Imports Cyvorix.Framework
Imports AutomaticUpdater

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Enum MainFormModeEnum
        Normal
        Log
    End Enum

    Partial Friend Class BillOrOrderResultMatcher
        ''' <summary>
        ''' Compared by text, so an ID cell holding 42 matches a result whose Tag is "42".
        ''' </summary>
        Public Row As Infragistics.Win.UltraWinGrid.UltraGridRow

        ''' <summary>
        ''' Only the two bill and two purchase order table names can match; any other table gives
        ''' False whatever its Tag.
        ''' </summary>
        Public Function IsMatchingBillOrOrderResult(ByVal x As VelriRen.MyobLiveIntegration.MYOBLive.ExportResultItem) As Boolean
            ' And doesn't short-circuit, so Row's ID cell is read for every result; Row must be set
            ' before this runs.
            Return (x.TableName.Equals("ItemBill") Or x.TableName.Equals("ServiceBill") Or x.TableName.Equals("ItemPurchaseOrder") Or x.TableName.Equals("ServicePurchaseOrder")) And x.Tag.Equals(Row.Cells("ID").Value.ToString())
        End Function

    End Class

    Private Enum ScreenModeEnum
        VelrirenToMYOB
        MYOBToVelriren
    End Enum

End Class
