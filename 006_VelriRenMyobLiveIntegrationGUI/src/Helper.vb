Imports Infragistics.Win
Imports System
Imports System.IO

Public Class Helper
    Inherits BLL.Helper

#Region " Percentage Data Filter "

    <Obsolete("Move to archetecture.")>
    Public Class PercentageDataFilter : Implements IEditorDataFilter

        Public Const InputMaskNoNegativeAllowingDecimal As String = "nnn.nn%"
        Public Const InputMaskAllowingNegativeAllowingDecimal As String = "-nnn.nn%"
        Public Const InputMaskNoNegativeNoDecimal As String = "nnn%"
        Public Const InputMaskAllowingNegativeNoDecimal As String = "-nnn%"

        <Flags()>
        Public Enum PercentageSettings
            None = &H00
            SubtractOneHundredPercent = &H01
            DivideByOneHundred = &H02
            AllSet = SubtractOneHundredPercent Or DivideByOneHundred
        End Enum

        Private _Settings As PercentageSettings

        ''' <summary>
        ''' By default both flags are set.
        ''' </summary>
        Public Sub New()
            Me.New(PercentageSettings.AllSet)
        End Sub
        Public Sub New(ByVal settings As PercentageSettings)
            _Settings = settings
        End Sub

        Public Function Convert(ByVal conversionArgs As EditorDataFilterConvertArgs) As Object Implements IEditorDataFilter.Convert

            If conversionArgs.Direction = ConversionDirection.OwnerToEditor Then

                Dim str As String = CType(conversionArgs.Value, String)

                ' Only the current culture's percent symbol is stripped; the rest must parse as a
                ' Double in that culture.
                str = str.Replace(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.PercentSymbol, String.Empty)
                ' Empty text, or a lone negative sign as typed at the start of a negative entry,
                ' counts as zero so Double.Parse does not throw.
                If str = String.Empty OrElse str = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then str = "0"

                Dim num As Double = Math.Round(Double.Parse(str), 4)

                ' Set the conversion as complete so it doesn't try to do the default conversion.
                conversionArgs.Handled = True

                ' Return the converted value.
                Return num

            ElseIf conversionArgs.Direction = ConversionDirection.EditorToOwner Then

                Dim num As Double = Math.Round(CType(conversionArgs.Value, Double), 4)

                ' The P2 format multiplies by 100 and applies the current culture's percent
                ' pattern with two decimals, so 0.15 becomes "15.00 %" or similar.
                Dim str As String = String.Format("{0:P2}", num / 100)

                ' Set the conversion as complete so it doesn't try to do the default conversion.
                conversionArgs.Handled = True

                ' Return the converted value.
                Return str

            ElseIf conversionArgs.Direction = ConversionDirection.EditorToDisplay Then

                Dim num As Double = Math.Round(CType(conversionArgs.Value, Double), 4)
                ' Display value is (editor + 100) / 100 when both flags are set, so an editor
                ' value of 15 shows as 1.15.
                If (Me._Settings And PercentageSettings.SubtractOneHundredPercent) = PercentageSettings.SubtractOneHundredPercent Then num += 100
                If (Me._Settings And PercentageSettings.DivideByOneHundred) = PercentageSettings.DivideByOneHundred Then num /= 100

                ' Set the conversion as complete so it doesn't try to do the default conversion.
                conversionArgs.Handled = True

                ' Return the converted value.
                Return num

            ElseIf conversionArgs.Direction = ConversionDirection.DisplayToEditor Then

                Dim num As Double = Math.Round(CType(conversionArgs.Value, Double), 4)
                ' These steps undo the display steps in reverse order: 1.15 * 100 - 100 gives back
                ' 15. Swapping them would give 1.15 - 100 = -98.85, then -9885.
                If (Me._Settings And PercentageSettings.DivideByOneHundred) = PercentageSettings.DivideByOneHundred Then num *= 100
                If (Me._Settings And PercentageSettings.SubtractOneHundredPercent) = PercentageSettings.SubtractOneHundredPercent Then num -= 100

                ' Set the conversion as complete so it doesn't try to do the default conversion.
                conversionArgs.Handled = True

                ' Return the converted value.
                Return num

            Else
                Throw New ApplicationException(String.Format("Unexpected value of conversionArgs.Direction: {0}", conversionArgs.Direction))
            End If
        End Function

    End Class

#End Region

#Region " Infragistics Helper "

    Public Class InfragisticsHelper

        Public Shared Sub ApplyInfragisticsStyle(ByVal styleFileLocation As String)

            ' A missing file is reported with its path before the style manager sees it.
            If Not System.IO.File.Exists(styleFileLocation) Then
                Throw New ArgumentException(String.Format("The style file location '{0}' does not exist.", styleFileLocation))
            End If

            Infragistics.Win.AppStyling.StyleManager.Load(styleFileLocation, True)

        End Sub

        Public Shared Sub ApplyInfragisticsStyle(ByVal styleStream As Stream)

            If IsNothing(styleStream) Then
                Throw New ArgumentNullException("styleStream")
            End If

            Infragistics.Win.AppStyling.StyleManager.Load(styleStream, True)

        End Sub

    End Class

#End Region

End Class
