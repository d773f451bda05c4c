' Base class that raises PropertyChanged for a named property, but only when TypeDescriptor finds
' a property of that name on the instance.
Imports System.ComponentModel

Public Class Bindable
    Implements INotifyPropertyChanged

    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    <DebuggerStepThrough()>
    Private Function VerifyPropertyName(ByVal propertyName As String) As Boolean
        ' Verify that the property name matches a real,  
        ' public, instance property on this object.

        If TypeDescriptor.GetProperties(Me)(propertyName) Is Nothing Then
            Return False
        End If

        Return True
    End Function

    Public Sub OnPropertyChanged(ByVal propertyName As String)
        ' A misspelled name is dropped silently rather than raised, so listeners never hear of it.
        If Me.VerifyPropertyName(propertyName) = True Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
