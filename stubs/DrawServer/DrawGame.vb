' STAND-IN: part of the draw server's stand-in.
''' <summary>
''' A draw game's day: Count slots, Interval minutes apart from First, each drawn at random once its
''' time has passed. The games override how a result is drawn, what a bet costs and what it wins.
''' </summary>
Public MustInherit Class DrawGame
    Public ReadOnly Id As String
    Public ReadOnly First As TimeSpan
    Public ReadOnly Interval As Integer
    Public ReadOnly Count As Integer
    Private Day As Date = Date.MinValue
    Private Drawn_() As JObject

    Protected Sub New(ByVal Id As String, ByVal First As TimeSpan, ByVal Interval As Integer, ByVal Count As Integer)
        Me.Id = Id : Me.First = First : Me.Interval = Interval : Me.Count = Count
    End Sub

    ''' <summary>
    ''' The result fields of one slot (datanumber, datax, color, ...).
    ''' </summary>
    Protected MustOverride Function Draw(ByVal Rnd As Random) As JObject
    ''' <summary>
    ''' The price of the bets for one draw.
    ''' </summary>
    Public MustOverride Function Cost(ByVal Bets As JArray) As Double
    ''' <summary>
    ''' What the bets win against a result.
    ''' </summary>
    Public MustOverride Function Win(ByVal Bets As JArray, ByVal Result As JObject) As Double

    ''' <summary>
    ''' The game's own settings, added to its game_options answer.
    ''' </summary>
    Public Overridable Function Options() As JObject
        Return New JObject
    End Function

    Public Function SlotTime(ByVal Slot As Integer) As DateTime
        Return Today.Add(First).AddMinutes((Slot - 1) * Interval)
    End Function

    Public Function SlotText(ByVal Slot As Integer) As String
        Return Format(SlotTime(Slot), "hh:mm tt")
    End Function

    Private Sub NewDay()
        If Day <> Today Then
            Day = Today
            ReDim Drawn_(Count)
        End If
    End Sub

    ''' <summary>
    ''' Draws every slot whose time has passed and is not drawn yet.
    ''' </summary>
    Public Sub DrawDue(ByVal Rnd As Random)
        NewDay()
        For Slot As Integer = 1 To Count
            If SlotTime(Slot) > Now Then Exit For
            If Drawn_(Slot) Is Nothing Then Drawn_(Slot) = Draw(Rnd)
        Next
    End Sub

    Public Function Drawn(ByVal Slot As Integer) As Boolean
        NewDay()
        Return Drawn_(Slot) IsNot Nothing
    End Function

    Public Function Result(ByVal Slot As Integer) As JObject
        NewDay()
        Return Drawn_(Slot)
    End Function

    ''' <summary>
    ''' The latest drawn slot, 0 before the first draw.
    ''' </summary>
    Public Function LatestDrawn() As Integer
        NewDay()
        For Slot As Integer = Count To 1 Step -1
            If Drawn_(Slot) IsNot Nothing Then Return Slot
        Next
        Return 0
    End Function

    Public Function NextDrawUnix() As Long
        For Slot As Integer = 1 To Count
            If SlotTime(Slot) > Now Then Return New DateTimeOffset(SlotTime(Slot)).ToUnixTimeSeconds()
        Next
        Return New DateTimeOffset(SlotTime(1).AddDays(1)).ToUnixTimeSeconds()
    End Function

    ''' <summary>
    ''' Every slot of today in order; an undrawn one has only its time.
    ''' </summary>
    Public Function TodayResults() As JArray
        NewDay()
        Dim List As New JArray
        For Slot As Integer = 1 To Count
            Dim R As New JObject From {{"timeslot", SlotText(Slot)}}
            If Drawn_(Slot) IsNot Nothing Then R.Merge(Drawn_(Slot))
            List.Add(R)
        Next
        Return List
    End Function
End Class
