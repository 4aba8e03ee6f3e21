' Stand-in for DevExpress XtraForm (DevExpress.XtraEditors): a plain Windows Forms form with the
' appearance settings its designer code sets.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.DevExpress.XtraEditors

    Public Class XtraForm
        Inherits Form

        Public ReadOnly Property Appearance As New Utils.AppearanceObject()
    End Class

End Namespace

Namespace Global.DevExpress.Utils

    ''' <summary>Appearance settings of a DevExpress control, kept as values.</summary>
    Public Class AppearanceObject
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public ReadOnly Property Options As New AppearanceOptions()
    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
    End Class

End Namespace
