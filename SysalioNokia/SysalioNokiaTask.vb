Imports System
Imports System.Runtime.InteropServices

Imports NokiaCLCalendar

Public Class SysalioNokiaTask


    ' Precondizioni:  Nessuna
    ' Postcondizioni: Inizializza la gestione delle TO DO notes

    Public Sub New()
        todoServ = New TODOService
    End Sub

    Private todoServ As ITODOService

#Region "TO DO Retrieve"
    ' Precondizioni:   NonBeNothing(ToDos)
    '                  NonBeNothing(Indices)
    ' Postcondizioni:  Indices.SubSet(ToDOsIndices)
    '                  Se(i<j E i<ToDos.Length E j<ToDos.Length)
    '                      =>Indices(i)<Indices(j)

    Public Sub ToDoRetrieveAll(ByRef ToDos() As ITODONote, ByRef Indices() As Integer)
        Dim pITodoItem As TODOItem
        Dim i As Integer
        Dim lastIndex As Integer
        Dim indexes() As Integer = todoServ.GetAllUsedIds

        lastIndex = UBound(indexes)

        ToDos = Nothing
        Indices = Nothing

        ReDim ToDos(lastIndex)
        ReDim Indices(lastIndex)

        For i = 0 To lastIndex
            pITodoItem = todoServ.ReadTodoItem(indexes(i))
            ToDos(i) = pITodoItem.TypeProperties
            Indices(i) = indexes(i)
        Next

        indexes = Nothing
        pITodoItem = Nothing
    End Sub

#End Region
#Region "TO DO Create"
    ' Precondizioni:  Nessuna
    ' Postcondizioni: Ritorna Vero se e' stata creata (o aggiornata
    '                 nella posizione Index) la nota

    Public Function ToDoCreate(ByVal Note As String, ByVal Priority As TODO_PRIORITY, Optional ByVal AsUpdate As Boolean = False, Optional ByVal Index As Integer = 0) As Boolean
        Dim pITodoItem As TODOItem
        Dim pITodoNote As ITODONote

        Try
            ' A fresh note item is built on every call. With AsUpdate it replaces the note with id
            ' Index; otherwise it is written as a new note and Index is ignored.
            pITodoItem = todoServ.CreateTodoItem()
            pITodoItem.Type = TODOType.TODO_NOTE_OUT
            pITodoNote = pITodoItem.TypeProperties
            pITodoNote.TodoNote = Note
            pITodoNote.TodoPriority = Priority

            If AsUpdate Then
                todoServ.UpdateTodoItem(pITodoItem, Index)
            Else
                todoServ.WriteTodoItem(pITodoItem)
            End If
            Return True
        Catch
            Return False
        Finally
            pITodoItem = Nothing
            pITodoNote = Nothing
        End Try

    End Function

#End Region
#Region "TO DO Delete"
    ' Precondizioni:  Nessuna
    ' Postcondizioni: Cancella la nota dalla memoria

    Public Function ToDoDelete(ByVal Index As Integer) As Boolean
        Try
            todoServ.DeleteTodoItem(TODO_DELETING_METHOD.DELETE_BY_ID, Index)
            Return True
        Catch
            Return False
        End Try
    End Function

#End Region
End Class
