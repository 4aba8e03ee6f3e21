' Helper extends BLL.Helper and nests two utilities for Infragistics controls.
' PercentageDataFilter converts percentage text typed into an editor into a rounded Double and
' back, and shifts that value for display by the flag settings given to its constructor.
' InfragisticsHelper loads an application style library from either a file path or a stream. The
' filter's flags are fixed when it is created, so each editor needing different behaviour needs
' its own instance.
Imports System.ApplicationException
Imports System.Math
Imports System.IO

Imports Infragistics.Win
Imports Infragistics.Win.AppStyling

Public Class Helper
    Inherits BLL.Helper


#Region " PercentageDataFilter "

    <Obsolete("Move to archetecture.")> _
    Public Class PercentageDataFilter
        Implements Infragistics.Win.IEditorDataFilter

#Region " Constants "
        ''' <summary>
        ''' The four masks cover every combination of allowing a negative sign and allowing two
        ''' decimal places, each ending in the percent sign.
        ''' </summary>
        Public Const InputMaskNoNegativeNoDecimal As String = "nnn%"
        Public Const InputMaskNoNegativeAllowingDecimal As String = "nnn.nn%"
        Public Const InputMaskAllowingNegativeNoDecimal As String = "-nnn%"
        Public Const InputMaskAllowingNegativeAllowingDecimal As String = "-nnn.nn%"
#End Region

#Region " PercentageSettings Enum "
        ''' <summary>
        ''' The values are single bits so they can be combined, and AllSet is the two bits together
        ''' (value 3).
        ''' </summary>
        <Flags()> _
        Public Enum PercentageSettings
            None = &H0
            SubtractOneHundredPercent = &H1
            DivideByOneHundred = &H2
            AllSet = SubtractOneHundredPercent Or DivideByOneHundred
        End Enum
#End Region


#Region " Members "
        ''' <summary>
        ''' Set only by the constructors and read only by the EditorToDisplay and DisplayToEditor
        ''' branches.
        ''' </summary>
        Private _Settings As PercentageSettings

#End Region

#Region " Constructor "
        ''' <summary>
        ''' With no argument, both adjustments are enabled.
        ''' </summary>
        Public Sub New()
            MyClass.New(PercentageSettings.AllSet)
        End Sub

        Public Sub New(ByVal settings As PercentageSettings)
            _Settings = settings
        End Sub
#End Region

#Region " Methods "

#Region " Convert Function "

        ''' <summary>
        ''' Dispatches on the conversion direction. Each branch rounds to four decimal places and
        ''' sets Handled so the editor uses the returned value instead of its own conversion.
        ''' </summary>
        Public Function Convert(ByVal conversionArgs As Infragistics.Win.EditorDataFilterConvertArgs) As Object Implements Infragistics.Win.IEditorDataFilter.Convert
            If conversionArgs.Direction = Infragistics.Win.ConversionDirection.EditorToValue Then
                Dim editorText As String = CStr(conversionArgs.Value)
                'Strip out the percentage symbol.
                editorText = editorText.Replace(System.Globalization.CultureInfo.CurrentCulture.NumberFormat.PercentSymbol, String.Empty)
                'Treat empty text or a lone negative sign as zero.
                If editorText = String.Empty OrElse editorText = System.Globalization.CultureInfo.CurrentCulture.NumberFormat.NegativeSign Then editorText = "0"
                ' Parsing uses the current culture.
                Dim value As Double = Math.Round(Double.Parse(editorText), 4)
                ' Text such as "12.5%" becomes 12.5, and "-" or "%" alone becomes 0.
                conversionArgs.Handled = True
                Return value

            ElseIf conversionArgs.Direction = Infragistics.Win.ConversionDirection.ValueToEditor Then
                Dim value As Double = Math.Round(CDbl(conversionArgs.Value), 4)
                conversionArgs.Handled = True
                ' The P2 format multiplies by 100 and adds the culture's percent symbol, so 0.1234
                ' is shown as 12.34 with the symbol.
                Return String.Format("{0:P2}", value)

            ElseIf conversionArgs.Direction = Infragistics.Win.ConversionDirection.EditorToDisplay Then
                Dim value As Double = Math.Round(CDbl(conversionArgs.Value), 4)
                ' With AllSet, an editor value of 25 becomes (25 + 100) / 100 = 1.25, so the
                ' displayed value is a multiplier rather than a percentage.
                If (_Settings And PercentageSettings.SubtractOneHundredPercent) = PercentageSettings.SubtractOneHundredPercent Then
                    value += 100
                End If
                If (_Settings And PercentageSettings.DivideByOneHundred) = PercentageSettings.DivideByOneHundred Then
                    value /= 100
                End If
                'Adjust the value based on the settings.
                conversionArgs.Handled = True
                Return value

            ElseIf conversionArgs.Direction = Infragistics.Win.ConversionDirection.DisplayToEditor Then
                Dim value As Double = Math.Round(CDbl(conversionArgs.Value), 4)
                ' The steps run in the reverse order of EditorToDisplay to undo it. With AllSet,
                ' 1.25 becomes 1.25 * 100 - 100 = 25.
                If (_Settings And PercentageSettings.DivideByOneHundred) = PercentageSettings.DivideByOneHundred Then
                    value *= 100
                End If
                If (_Settings And PercentageSettings.SubtractOneHundredPercent) = PercentageSettings.SubtractOneHundredPercent Then
                    value -= 100
                End If
                'Adjust the value based on the settings.
                conversionArgs.Handled = True
                Return value
            Else
                ' Any direction other than the four handled above stops the conversion here.
                Throw New ApplicationException(String.Format("Unexpected value of conversionArgs.Direction: {0}", conversionArgs.Direction))
            End If
        End Function

#End Region

#End Region

    End Class
#End Region

    Public Class InfragisticsHelper

        ''' <summary>
        ''' Apply Infragistics style using StyleManager.
        ''' </summary>
        ''' <param name="styleFileLocation"></param>
        ''' <remarks></remarks>
        Public Shared Sub ApplyInfragisticsStyle(ByVal styleFileLocation As String)
            ' Checking first means a missing file fails with its path in the message before
            ' StyleManager is called.
            If Not File.Exists(styleFileLocation) Then
                Throw New ArgumentException(String.Format("The style file location '{0}' does not exist.", styleFileLocation))
            End If

            StyleManager.Load(styleFileLocation, True)
        End Sub

        ''' <summary>
        ''' Apply Infragistics style using StyleManager.
        ''' </summary>
        ''' <param name="styleStream"></param>
        ''' <remarks></remarks>
        Public Shared Sub ApplyInfragisticsStyle(ByVal styleStream As Stream)
            ' A missing stream is rejected up front with the parameter named in the exception.
            If IsNothing(styleStream) Then
                Throw New ArgumentNullException("styleStream")
            End If

            StyleManager.Load(styleStream, True)
        End Sub
    End Class

End Class
