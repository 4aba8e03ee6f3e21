Option Strict On
Option Explicit On

Imports System

Namespace Integration

    ''' <summary>
    ''' Encapsulates a package containing arbitrary data for transportation via *Writer instances.
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> _
    Public Class TransportPackage

#Region " Constructors "

        Public Sub New()

        End Sub

        ''' <summary>
        ''' ReturnAddress stays Nothing with this constructor.
        ''' </summary>
        Public Sub New(ByVal data As Object)
            _Data = data
        End Sub

        Public Sub New(ByVal data As Object, ByVal returnAddress As Object)
            _Data = data
            _ReturnAddress = returnAddress
        End Sub

#End Region

#Region " Properties "

        ''' <summary>
        ''' Binary serialization of a package also requires Data and ReturnAddress to be
        ''' serializable, because both are serialized with it. The properties have no access
        ''' modifier, which makes them Public.
        ''' </summary>
        Private _Data As Object
        Private _ReturnAddress As Object

#Region " Accessors "

        ''' <summary>
        ''' The data to be transported
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property Data() As Object
            Get
                Return _Data
            End Get
            Set(ByVal value As Object)
                _Data = value
            End Set
        End Property

        ''' <summary>
        ''' The location to which a *Writer should report back regarding this transfer
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Property ReturnAddress() As Object
            Get
                Return _ReturnAddress
            End Get
            Set(ByVal value As Object)
                _ReturnAddress = value
            End Set
        End Property

#End Region 'Region " Accessors "

#End Region 'Region " Properties "
    End Class
End Namespace
