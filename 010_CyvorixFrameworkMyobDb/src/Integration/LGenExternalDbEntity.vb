' Specialises the entity wrapper for LLBLGen entities, typing Entity as IEntity2 and taking
' EntityType from the entity's own name.
Imports SD.LLBLGen.Pro.ORMSupportClasses

Namespace Integration
    Public Class LGenExternalDbEntity : Inherits ExternalDbEntity

#Region " Properties "

        Public Shadows Property Entity() As IEntity2
            Get
                Return DirectCast(MyBase.Entity, IEntity2)
            End Get
            Set(ByVal value As IEntity2)
                MyBase.Entity = value
            End Set
        End Property

#End Region

#Region " Constructors "

        Private Sub New()

        End Sub

        Public Sub New(ByVal entity As IEntity2)
            Me.Entity = entity
            ' A Nothing entity throws NullReferenceException here, after Entity has already been
            ' assigned.
            Me.EntityType = entity.LLBLGenProEntityName
        End Sub

#End Region 'Region " constructor "
    End Class
End Namespace
