' Keeps an ordered, growable list of links, each made of a number, a name and a sub id, and it
' answers lookups between them. add appends one entry and, when no sub id is given, uses the
' entry's own position as the sub id. The lookups scan from the front and return the first match,
' or an empty string or 0 when nothing matches. setComboBox and setListBox fill a control with the
' names in array order, so a control index matches the array position that getName_fromID expects.
Imports System.Windows.Forms

Public Class cLink
    ''' <summary>
    ''' The array stays Nothing until the first add, and each method checks for that before it reads
    ''' the array.
    ''' </summary>
    Public link() As stLink

    Public Structure stLink
        Public no As Integer
        Public sub_id As Integer
        Public name As String
    End Structure

    Public Sub New()
        link = Nothing
    End Sub

    ''' <summary>
    ''' The array grows by one on each call; for example, a third add without sub_id gives the new
    ''' entry a sub_id of 2.
    ''' </summary>
    Public Sub add(ByVal no As Integer, ByVal name As String, Optional ByVal sub_id As Integer = -1)
        Dim n As Integer

        If link Is Nothing Then
            n = 0
            ReDim link(0)
        Else
            n = link.Length
            ReDim Preserve link(n)
        End If

        link(n).no = no
        link(n).name = name
        If sub_id < 0 Then
            link(n).sub_id = link.Length - 1
        Else
            link(n).sub_id = sub_id
        End If
    End Sub

    ''' <summary>
    ''' no is treated as an array position and not matched against link().no; for example, 1 returns
    ''' the second entry's name, and a position at or past the end returns "".
    ''' </summary>
    Public Function getName_fromID(ByVal no As Integer) As String
        getName_fromID = ""
        If link Is Nothing Then
            getName_fromID = ""
        ElseIf no >= link.Length Then
            getName_fromID = ""
        Else
            getName_fromID = link(no).name
        End If
    End Function
    Public Function getName_fromNo(ByVal no As Integer) As String
        Dim i As Integer

        getName_fromNo = ""
        If link Is Nothing Then
        Else
            For i = 0 To link.Length - 1
                If no = link(i).no Then
                    getName_fromNo = link(i).name
                    Exit For
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' The result is 0 when no name matches, which is the same value returned for an entry whose no
    ''' is 0.
    ''' </summary>
    Public Function getNo(ByVal name As String) As Integer
        Dim i As Integer

        getNo = 0
        If link Is Nothing Then
        Else
            For i = 0 To link.Length - 1
                If name = link(i).name Then
                    getNo = link(i).no
                    Exit For
                End If
            Next
        End If
    End Function


    ''' <summary>
    ''' Only the first entry with a matching sub_id is used, so duplicate sub ids after it are never
    ''' returned.
    ''' </summary>
    Public Function getNo_fromSubID(ByVal sub_id As Integer) As Integer
        Dim i As Integer

        getNo_fromSubID = 0
        If link Is Nothing Then
        Else
            For i = 0 To link.Length - 1
                If sub_id = link(i).sub_id Then
                    getNo_fromSubID = link(i).no
                    Exit For
                End If
            Next
        End If
    End Function

    Public Function getSubId(ByVal no As Integer) As Integer
        Dim i As Integer

        getSubId = 0
        If link Is Nothing Then
        Else
            For i = 0 To link.Length - 1
                If no = link(i).no Then
                    getSubId = link(i).sub_id
                    Exit For
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' The items are cleared first, so the control ends up with exactly the current names, or with
    ''' none when the list is empty.
    ''' </summary>
    Public Sub setComboBox(ByRef cmb As ComboBox)
        Dim i As Integer
        cmb.Items.Clear()
        If link Is Nothing Then
        Else
            For i = 0 To link.Length - 1
                cmb.Items.Add(link(i).name)
            Next
        End If
    End Sub
    Public Sub setListBox(ByRef list As ListBox)
        Dim i As Integer
        list.Items.Clear()
        If link Is Nothing Then
        Else
            For i = 0 To link.Length - 1
                list.Items.Add(link(i).name)
            Next
        End If
    End Sub
End Class
