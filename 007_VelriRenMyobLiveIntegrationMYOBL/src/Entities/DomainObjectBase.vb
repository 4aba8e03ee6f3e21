' Base for settings objects that tell bound views about changes; subclasses call
' NotifyPropertyChanged with a property name after storing a new value.
Namespace Entities
Public Class DomainObjectBase
    Implements System.ComponentModel.INotifyPropertyChanged
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    Protected Sub NotifyPropertyChanged(ByVal info As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(info))
    End Sub
End Class
End Namespace
