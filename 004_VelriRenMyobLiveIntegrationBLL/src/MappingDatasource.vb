' Holds one data source's mapping settings: dataset name, table name, relation list, field
' mappings and data source kind. Values come from the five-argument constructor or from the
' setters, which store them unchanged and unchecked.
Imports VelriRen.MyobLiveIntegration.BLL.Enums



Public Class MappingDatasource

    ''' <summary>
    ''' Starts as NotSet, so an instance built with the empty constructor reports no data source
    ''' kind until one is assigned.
    ''' </summary>
    Private _DatasourceNameEnum As DatasourceNameEnum = DatasourceNameEnum.NotSet

    ''' <summary>
    ''' Leaves the string and list fields as Nothing until their properties are set.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Stores the given field mapping list itself, so later changes the caller makes to that list
    ''' show here.
    ''' </summary>
    Public Sub New(ByVal PSADatasetName As String, _
                   ByVal LowTableName As String, _
                   ByVal PSARelationList As PSARelationList, _
                   ByVal FieldMappingList As List(Of FieldMapping), _
                   ByVal oDatasourceNameEnum As DatasourceNameEnum)
        _PSADatasetName = PSADatasetName
        _LowTableName = LowTableName
        _PSARelationList = PSARelationList
        _FieldMappingList = FieldMappingList
        _DatasourceNameEnum = oDatasourceNameEnum

    End Sub

    Public Property DatasourceNameEnum() As DatasourceNameEnum
        Get
            Return _DatasourceNameEnum
        End Get
        Set(ByVal value As DatasourceNameEnum)
            _DatasourceNameEnum = value
        End Set
    End Property

    Private _PSADatasetName As String
    Public Property PSADatasetName() As String
        Get
            Return _PSADatasetName
        End Get
        Set(ByVal value As String)
            _PSADatasetName = value
        End Set
    End Property

    Private _LowTableName As String
    Public Property LowTableName() As String
        Get
            Return _LowTableName
        End Get
        Set(ByVal value As String)
            _LowTableName = value
        End Set
    End Property

    Private _PSARelationList As PSARelationList
    Public Property PSARelationList() As PSARelationList
        Get
            Return _PSARelationList
        End Get
        Set(ByVal value As PSARelationList)
            _PSARelationList = value
        End Set
    End Property

    Private _FieldMappingList As List(Of FieldMapping)
    ''' <summary>
    ''' Returns the stored list itself, so adding or removing items through it changes this mapping.
    ''' </summary>
    Public Property FieldMappingList() As List(Of FieldMapping)
        Get
            Return _FieldMappingList
        End Get
        Set(ByVal value As List(Of FieldMapping))
            _FieldMappingList = value
        End Set
    End Property


End Class
