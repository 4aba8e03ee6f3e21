''' <summary>
''' Groups fixed name strings for the GL export XML into nested classes. Each constant's value is
''' spelled exactly like its own identifier.
''' </summary>
Public Class XmlNodeConstants
	Public Class Nodes
		Public Class GLExport
			''' <summary>
			''' Same text that Helper.ValidateXmlFormat passes to SelectSingleNode, so a change here
			''' must be matched there.
			''' </summary>
			Public Const Name As String = "GLExport"
			''' <summary>
			''' Option and export setting names under GLExport, kept apart from the section names in
			''' the inner Nodes class.
			''' </summary>
			Public Class Properties
				Public Const CogsOption As String = "CogsOption"
				Public Const SalesTaxOption As String = "SalesTaxOption"
				Public Const SalesTaxGroupsOption As String = "SalesTaxGroupsOption"
				Public Const InventoryPostOption As String = "InventoryPostOption"
				Public Const ExpenseAsBillOption As String = "ExpenseAsBillOption"
				Public Const ExpenseSummaryOption As String = "ExpenseSummaryOption"
                   Public Const ExportInvoices As String = "ExportInvoices"
                   Public Const ExportExpenses As String = "ExportExpenses"
                   Public Const ExportInventory As String = "ExportInventory"
                   Public Const GLBatchID As String = "GLBatchID"

               End Class
			Public Class Nodes
				Public Class Vendors
					Public Const Name As String = "Vendors"
				End Class
				Public Class Customers
					Public Const Name As String = "Customers"
				End Class
				Public Class Transactions
					Public Const Name As String = "Transactions"
				End Class
				Public Class PurchaseTransactions
					Public Const Name As String = "PurchaseTransactions"
				End Class
				Public Class ExpenseBills
					Public Const Name As String = "ExpenseBills"
				End Class
				Public Class Expenses
					Public Const Name As String = "Expenses"
				End Class
			End Class
		End Class
	End Class
   End Class
