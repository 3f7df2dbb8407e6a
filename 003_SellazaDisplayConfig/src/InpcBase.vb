''' <summary>
''' Base class for objects that report property changes; subclasses call OnPropertyChanged with a
''' property name to raise PropertyChanged with themselves as sender.
''' </summary>
Public Class InpcBase
  Implements System.ComponentModel.INotifyPropertyChanged

  Public Event PropertyChanged(sender As Object, e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

  Protected Sub OnPropertyChanged(propertyName As String)
    RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(propertyName))
  End Sub
End Class
