Imports VelriRen.MyobIntegration.BLL.TaxCalculator
Imports Xunit

''' <summary>
''' The rules MyobExport relies on when it works out a document's tax: tax is rounded once per tax
''' group, and the last line of the group takes up the rounding difference.
''' </summary>
Public Class TaxCalculatorTests

    Private Class Line
        Implements ITaxItem
        Public Sub New(taxId As String, rate As Decimal, exTax As Decimal)
            Me.TaxId = taxId
            Me.TaxRate = rate
            AmountExTax = exTax
            AmountTax = Decimal.Round(exTax * rate, 2, MidpointRounding.AwayFromZero)
            AmountIncTax = exTax + AmountTax
        End Sub
        Public ReadOnly Property TaxId As String Implements ITaxItem.TaxId
        Public ReadOnly Property TaxRate As Decimal Implements ITaxItem.TaxRate
        Public Property AmountExTax As Decimal Implements ITaxItem.AmountExTax
        Public Property AmountIncTax As Decimal Implements ITaxItem.AmountIncTax
        Public Property AmountTax As Decimal Implements ITaxItem.AmountTax
    End Class

    <Fact>
    Public Sub LastLineOfEachTaxGroupTakesTheRoundingDifference()
        Dim calculator As New VelriRen.MyobIntegration.BLL.TaxCalculator.TaxCalculator
        Dim taxable = {New Line("Taxable", 0.1D, 3.33D), New Line("Taxable", 0.1D, 3.33D), New Line("Taxable", 0.1D, 3.33D)}
        Dim exempt As New Line("NonTaxable", 0D, 5D)
        calculator.AddTaxItem(taxable(0))
        calculator.AddTaxItem(exempt)
        calculator.AddTaxItem(taxable(1))
        calculator.AddTaxItem(taxable(2))

        calculator.CalculateTax()

        ' 9.99 at 10% is 1.00 tax on the group, where each line alone rounds to 0.33.
        Assert.Equal({0.33D, 0.33D, 0.34D}, taxable.Select(Function(l) l.AmountTax).ToArray())
        Assert.Equal(3.67D, taxable(2).AmountIncTax)
        Assert.Equal(10.99D, taxable.Sum(Function(l) l.AmountIncTax))
        Assert.Equal(0D, exempt.AmountTax)
        Assert.Equal(5D, exempt.AmountIncTax)
    End Sub

End Class
