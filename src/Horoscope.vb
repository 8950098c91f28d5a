''' <summary>
''' Zodiac sign, element and ruling planet of a date, and the classic (Golden Dawn)
''' correspondences of the major arcana 0 to 21.
''' </summary>
Public Class Horoscope
    Private Shared ReadOnly Signs As String() = {"Aries", "Tauro", "Géminis", "Cáncer", "Leo", "Virgo", "Libra", "Escorpio", "Sagitario", "Capricornio", "Acuario", "Piscis"}
    ' First day of each sign as month * 100 + day.
    Private Shared ReadOnly Starts As Integer() = {321, 420, 521, 621, 723, 823, 923, 1023, 1122, 1222, 120, 219}
    Private Shared ReadOnly Elements As String() = {"Fuego", "Tierra", "Aire", "Agua"}
    Private Shared ReadOnly Planets As String() = {"Marte", "Venus", "Mercurio", "Luna", "Sol", "Mercurio", "Venus", "Marte", "Júpiter", "Saturno", "Saturno", "Júpiter"}
    ' Attribution of each major arcanum: a sign, a planet or an element. The deck numbers Justice 8
    ' and Strength 11, so Libra and Leo stand at those places.
    Private Shared ReadOnly Trumps As String() = {"Aire", "Mercurio", "Luna", "Venus", "Aries", "Tauro", "Géminis", "Cáncer", "Libra", "Virgo", "Júpiter", "Leo", "Agua", "Escorpio", "Sagitario", "Capricornio", "Marte", "Acuario", "Piscis", "Sol", "Fuego", "Saturno"}

    ''' <summary>Sign, element and ruling planet of the date.</summary>
    Public Function Sign(Day As Date) As String()
        Dim md As Integer = Day.Month * 100 + Day.Day
        Dim Found As Integer = 9, FoundStart As Integer = 0 ' before 20 January: Capricornio
        For i As Integer = 0 To Starts.Length - 1
            If Starts(i) <= md AndAlso Starts(i) > FoundStart Then Found = i : FoundStart = Starts(i)
        Next
        Return {Signs(Found), Elements(Found Mod 4), Planets(Found)}
    End Function

    ''' <summary>Zodiac sign of a major arcanum; empty for any other card.</summary>
    Public Function Sign(Card As Integer) As String()
        Return Attribution(Card, True)
    End Function

    ''' <summary>Planet or element of a major arcanum; empty for any other card.</summary>
    Public Function PlanetOrElement(Card As Integer) As String()
        Return Attribution(Card, False)
    End Function

    Private Function Attribution(Card As Integer, Zodiac As Boolean) As String()
        If Card < 0 OrElse Card >= Trumps.Length OrElse Signs.Contains(Trumps(Card)) <> Zodiac Then Return {}
        Return {Trumps(Card)}
    End Function
End Class
