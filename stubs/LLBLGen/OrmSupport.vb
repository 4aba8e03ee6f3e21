' Stand-in for the LLBLGen ORM support classes: an entity holding named field values, a factory, and a unit of work that saves its queued entities through an adapter.
Public Interface IEntity2
    ReadOnly Property LLBLGenProEntityName() As String
    Property IsNew() As Boolean
    ReadOnly Property Fields() As IDictionary(Of String, Object)
End Interface

Public Interface IEntityFactory2
    Function Create() As IEntity2
End Interface

Public Interface IDataAccessAdapter
    Inherits IDisposable
    Sub StartTransaction(ByVal isolationLevelToUse As System.Data.IsolationLevel, ByVal name As String)
    Function SaveEntity(ByVal entityToSave As IEntity2) As Boolean
    Sub Commit()
    Sub Rollback()
End Interface

Public MustInherit Class EntityBase2
    Implements IEntity2

    Private _IsNew As Boolean = True
    Private ReadOnly _Fields As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

    Public Overridable ReadOnly Property LLBLGenProEntityName() As String Implements IEntity2.LLBLGenProEntityName
        Get
            Return Me.GetType().Name
        End Get
    End Property

    Public Property IsNew() As Boolean Implements IEntity2.IsNew
        Get
            Return _IsNew
        End Get
        Set(ByVal value As Boolean)
            _IsNew = value
        End Set
    End Property

    Public ReadOnly Property Fields() As IDictionary(Of String, Object) Implements IEntity2.Fields
        Get
            Return _Fields
        End Get
    End Property

    Public Sub SetNewFieldValue(ByVal fieldName As String, ByVal value As Object)
        _Fields(fieldName) = value
    End Sub
End Class

Public Class UnitOfWork2
    Private ReadOnly _ForSave As New List(Of IEntity2)

    Public Sub AddForSave(ByVal entityToSave As IEntity2)
        _ForSave.Add(entityToSave)
    End Sub

    ''' <summary>Saves the queued entities in the order they were added; a refused save rolls the adapter back.</summary>
    Public Sub Commit(ByVal adapterToUse As IDataAccessAdapter)
        For Each e As IEntity2 In _ForSave
            If Not adapterToUse.SaveEntity(e) Then
                adapterToUse.Rollback()
                Throw New InvalidOperationException("The entity '" & e.LLBLGenProEntityName & "' could not be saved.")
            End If
        Next
    End Sub

    Public Sub Reset()
        _ForSave.Clear()
    End Sub
End Class
