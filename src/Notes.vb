''' <summary>
''' Keeps Note objects in a typed list that can be read by zero-based position or by picture name;
''' PicIDToDisplay reads positions 0 to 14 through the default Integer indexer.
''' </summary>
Public Class Notes
    Inherits System.Collections.CollectionBase

#Region " Constructor/Destructor "

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region " Public Members "

    Public Sub Add(ByVal aNote As Note)

        List.Add(aNote)

    End Sub

    Public Sub Remove(ByVal index As Integer)

        ' Valid indexes run from 0 to Count - 1, so with three notes, index 3 only shows a message
        ' box and removes nothing.
        If index > Count - 1 Or index < 0 Then
            MsgBox("Can't add this item")
        Else
            List.RemoveAt(index)
        End If

    End Sub

    Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As Note
        Get
            Return CType(List.Item(index), Note)
        End Get
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal sPicName As String) As Note
        Get
            Dim i As Integer
            ' The scan returns the first note whose PicName matches exactly, so a duplicate name
            ' later in the list is never returned.
            For i = 0 To List.Count - 1 Step 1
                If CType(List.Item(i), Note).PicName = sPicName Then
                    Return (CType(List.Item(i), Note))
                End If
            Next
            ' When no name matches, Nothing is returned, so callers must check for it before using
            ' the note.
            Dim n As Note = Nothing
            Return n
        End Get
    End Property

#End Region

End Class
