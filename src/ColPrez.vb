' Presentations keyed by DocID; Add ignores an item whose given key is already present, instead of
' throwing.
Imports System.Collections.ObjectModel

Public Class ColPrez : Inherits KeyedCollection(Of Integer, ClassPrez)
    Protected Overrides Function GetKeyForItem(ByVal item As ClassPrez) As Integer
        Return item.DocID
    End Function

    Friend Shadows Sub Add(ByVal Key As Integer, ByRef Item As ClassPrez)
        If Not Me.Contains(Key) Then
            MyBase.Add(Item)
        End If
    End Sub
End Class
