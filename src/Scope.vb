' Keeps named identifiers and unnamed pushed values together in one Collection. Named entries are
' keyed by name and inserted at the front, while pushed values are appended unkeyed at the end,
' which Pop treats as the stack top. Allocate, Assign, Retrieve and Exists all go through the
' Variable property. A missing name reads back as Nothing instead of raising an error.
Option Explicit On
Friend Class Scope
    ''' <summary>
    ''' Collection indexes are 1-based.
    ''' </summary>
    Private m_variables As Collection

    Private Sub Class_Initialize_Renamed()
        m_variables = New Collection
    End Sub

    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    Public Function Allocate(ByVal name As String, Optional ByVal Value As Object = Nothing, Optional ByVal idType As Identifier.IdentifierTypes = Identifier.IdentifierTypes.idVariable) As Identifier
        Dim id As New Identifier
        With id
            .name = name
            .Value = Value
            .idType = idType
        End With
        ' Storing through Variable replaces any earlier entry with the same name.
        Me.Variable(name) = id
        Return id
    End Function
    Public Sub Assign(ByVal name As String, ByVal Value As Object)
        ' The name must already be allocated, since a missing name makes Variable return Nothing.
        Me.Variable(name).Value = Value
    End Sub
    Public Function Retrieve(ByVal name As String) As Identifier
        Return Me.Variable(name)
    End Function
    Public ReadOnly Property Exists(ByVal name As String) As Boolean
        Get
            ' Relies on the Variable getter turning a missing-key error into Nothing.
            Return Not (Me.Variable(name) Is Nothing)
        End Get
    End Property

    Friend Property Variable(ByVal Index As String) As Identifier
        Get
            ' Item raises an error for an absent key, which is swallowed here and reported as
            ' Nothing.
            On Error Resume Next
            Variable = m_variables.Item(Index)
            If Err.Number Then
                On Error GoTo 0
                Variable = Nothing
            End If
            On Error GoTo 0
        End Get
        Set(ByVal Value As Identifier)
            On Error Resume Next
            ' Removing first lets the same key be added again; the error from removing an absent
            ' key is ignored.
            m_variables.Remove(Index)
            On Error GoTo 0
            If m_variables.Count = 0 Then
                m_variables.Add(Value, Index)
            Else
                ' Keyed entries go in at position 1, so pushed values stay last where Pop reads
                ' them.
                m_variables.Add(Value, Index, 1) 'prepend
            End If
        End Set
    End Property

    Public Sub Push(ByVal Value As Object)
        m_variables.Add(Value)
    End Sub
    Public Function Pop(Optional ByVal Index As Short = -1) As Object
        Pop = Nothing
        ' A negative Index returns and removes the last item. Zero or more only peeks at Count
        ' minus Index, so with 5 items Pop(2) returns item 3 and keeps it.
        If Index < 0 Then
            If Not m_variables.Item(m_variables.Count) Is Nothing Then
                Pop = m_variables.Item(m_variables.Count)
            End If
            m_variables.Remove(m_variables.Count)
        Else
            If Not m_variables.Item(m_variables.Count - Index) Is Nothing Then
                Pop = m_variables.Item(m_variables.Count - Index)
            End If
        End If
    End Function
    Public Sub Dump()
        Dim x As Short
        For x = 1 To m_variables.Count
            ' Identifiers print name, value and type, and pushed values print after a colon.
            If TypeOf m_variables.Item(x) Is Identifier Then
                With m_variables.Item(x)
                    Debug.Print(.name & " | " & .Value & " | " & .idType)
                End With
            Else
                Debug.Print(":" & m_variables.Item(x))
            End If
        Next
    End Sub
End Class
