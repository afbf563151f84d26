Option Explicit On
''' <summary>
''' A stack of Scope objects. Names are declared in the top scope and looked up from the top down,
''' so inner scopes hide outer ones. The value stack is that of the top scope, so PopScope also
''' drops the values a routine leaves behind.
''' </summary>
Friend Class Scopes
    Private m_scopes As New List(Of Scope)

    Private ReadOnly Property Top() As Scope
        Get
            Return m_scopes(m_scopes.Count - 1)
        End Get
    End Property

    ''' <summary>
    ''' Pushes s, or a new empty scope when s is Nothing.
    ''' </summary>
    Public Sub PushScope(ByVal s As Scope)
        If s Is Nothing Then s = New Scope
        m_scopes.Add(s)
    End Sub

    Public Sub PopScope()
        m_scopes.RemoveAt(m_scopes.Count - 1)
    End Sub

    ''' <summary>
    ''' Declares name in the top scope, replacing one of the same name there.
    ''' </summary>
    Public Function Allocate(ByVal name As String, Optional ByVal Value As Object = Nothing, Optional ByVal idType As Identifier.IdentifierTypes = Identifier.IdentifierTypes.idVariable) As Identifier
        Return Top.Allocate(name, Value, idType)
    End Function

    ''' <summary>
    ''' The identifier from the topmost scope that has it, or Nothing.
    ''' </summary>
    Public Function Retrieve(ByVal name As String) As Identifier
        Dim i As Integer
        Dim id As Identifier
        For i = m_scopes.Count - 1 To 0 Step -1
            id = m_scopes(i).Retrieve(name)
            If Not id Is Nothing Then Return id
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Sets the value in the topmost scope that has name; throws if none has it.
    ''' </summary>
    Public Sub Assign(ByVal name As String, ByVal Value As Object)
        Dim id As Identifier = Retrieve(name)
        If id Is Nothing Then
            Throw New ArgumentException("Unbekannte Variable '" & name & "'")
        End If
        id.Value = Value
    End Sub

    Public Sub Push(ByVal Value As Object)
        Top.Push(Value)
    End Sub

    ''' <summary>
    ''' As Scope.Pop on the top scope: -1 removes the top value, Index >= 0 peeks.
    ''' </summary>
    Public Function Pop(Optional ByVal Index As Short = -1) As Object
        Return Top.Pop(Index)
    End Function

    ''' <summary>
    ''' True if name is declared (only in the top scope when currentScopeOnly, else in the topmost
    ''' scope that has it) and its type is in typeMask; typeMask 0 accepts every type.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal name As String, ByVal currentScopeOnly As Boolean, ByVal typeMask As Integer) As Boolean
        Get
            Dim id As Identifier
            If currentScopeOnly Then
                id = Top.Retrieve(name)
            Else
                id = Retrieve(name)
            End If
            If id Is Nothing Then Return False
            Return typeMask = 0 OrElse (id.idType And typeMask) <> 0
        End Get
    End Property
End Class
