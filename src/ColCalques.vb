' Layers keyed by Nom; Add skips an item when the given key already exists, instead of throwing.
Imports System.Collections.ObjectModel

Public Class ColCalques : Inherits KeyedCollection(Of String, ClassCalque)
    Protected Overrides Function GetKeyForItem(ByVal item As ClassCalque) As String
        Return item.Nom
    End Function

    Friend Overloads Sub Add(ByVal Key As String, ByRef Item As ClassCalque)
        If Not Me.Contains(Key) Then
            MyBase.Add(Item)
        End If
    End Sub

End Class
