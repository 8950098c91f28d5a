Imports System.Media
Imports System.Data.SqlClient
Imports Tarot_3.Common

Partial Public Class Tablero
    Public Enum Modes
        Run
        Design
        Show
        Open
    End Enum

    ''' <summary>
    ''' Builds one row per card in ImgCards order, pairing the spread position text with the card's
    ''' deck entry and its image.
    ''' </summary>
    Private Function GetData() As DataTable
        StatusMessage(String.Format(My.Resources.Text.STATUS_SAVING, ""))

        ' Crear data table.
        GetData = New DataTable
        GetData.Columns.Add("REPRESENTA", GetType(String))
        GetData.Columns.Add("EXPLICACION", GetType(String))
        GetData.Columns.Add("ARCANO", GetType(String))
        GetData.Columns.Add("SIGNIFICADO", GetType(String))
        GetData.Columns.Add("IMAGEN", GetType(Byte()))

        Dim dtDatosCarta As DataTable

        For i As Integer = 0 To ArrayCount(ImgCards) - 1
            Dim row As DataRow = GetData.NewRow
            ' Positions are 1-based, so card i reads POSICION i + 1. Doubling "]" keeps the spread
            ' name inside the bracketed table name. Rows(0) needs a row for every position.
            dtDatosCarta = GetDataTableFromSql("SELECT REPRESENTA, EXPLICACION FROM [T" & If(Spread, "").Replace("]", "]]") & "] WHERE POSICION =" & i + 1, True)
            row("REPRESENTA") = dtDatosCarta.Rows(0).Item("REPRESENTA")
            row("EXPLICACION") = dtDatosCarta.Rows(0).Item("EXPLICACION")
            dtDatosCarta.Dispose()
            ' Deck IDs sit two above the card's Tag, so Tag 0 reads ID 2.
            dtDatosCarta = GetDataTableFromSql(String.Format("SELECT ARCANO, SIGNIFICADO FROM [C{0}] WHERE ID ={1}", If(DeckOfCardsName, "").Replace("]", "]]"), ImgCards(i).Tag + 2), True)
            row("ARCANO") = dtDatosCarta.Rows(0).Item("ARCANO")
            row("SIGNIFICADO") = dtDatosCarta.Rows(0).Item("SIGNIFICADO")
            dtDatosCarta.Dispose()
            row("IMAGEN") = ConvertToByteArray(ImgCards(i).Image)
            GetData.Rows.Add(row)
            dtDatosCarta.Dispose()
            ' Dar la oportunidad al procesador de otros quehaceres.
            My.Application.DoEvents()
        Next
    End Function

    Private Sub CalcCardsSize()

        ' Constantes originales.
        Dim W = 78 : Dim H = 132

        ' Info de la pantalla.
        Dim Screen = My.Computer.Screen.Bounds

        ' Width is checked first, and height only scales when the width is already 1280 or more.
        ' For example, a width of 1024 gives W = 62, H = 105 and Percent about 20.5.
        If Screen.Width < 1280 Then
            ' Ajustar el porcentaje via ancho.
            W = Screen.Width * W / 1280
            ' Scale H by the new W to keep the 78:132 card ratio.
            H = H * W / 78
        ElseIf Screen.Height < 1024 Then
            ' Ajustar el porcentaje via alto.
            H = Screen.Height * H / 1024
            W = W * H / 132
        End If

        ' Porcentaje final.
        Percent = Math.Abs((W - 78) * 100 / 78)

        ' Aplicar cambio de tamaño temporal para ver la diferencia.
        With PbMonton
            .Hide()

            .Width = W
            .Height = H

            .Show()
        End With

    End Sub

    ''' <summary>
    ''' With Save, a screen point is scaled up to 1280x1024 coordinates. Otherwise a stored point is
    ''' scaled down to the current card size.
    ''' </summary>
    Private Function CardLocation(ByVal X As Integer, ByVal Y As Integer, Optional Save As Boolean = False) As Point

        ' Corregir la posición en caso que la imagen de la carta se haya modificado.
        ' No modificar el tamaño real; las coordenadas estan normalizadas para 1280x1024.
        If Percent > 0 Then
            If Save Then
                ' The inverse of the scaling down below, so a saved point is laid again where it was.
                X = X * 100 / (100 - Percent)
                Y = Y * 100 / (100 - Percent)
            Else
                X = X - (X * Percent / 100)
                Y = Y - (Y * Percent / 100)
            End If
        End If

        Return New Point(X, Y)
    End Function

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs)
        TarotRunOpen(Cfg.WebSite)
    End Sub

    Private Sub ShowHoroscope()
        Dim oSigno As New Horoscope
        Dim aHoroscopo() As String = oSigno.Sign(Date.Now)
        ' Sign must return at least three strings.
        LblHoroscope.Text = String.Format("{0}: {1} {2} {3}", Date.Now.ToLongDateString, aHoroscopo(0), aHoroscopo(1), aHoroscopo(2))
    End Sub

    Protected Friend Function GetCommonFiles() As String
        ' This is a folder under Common Program Files (x86), ending in a backslash so file names
        ' can be appended directly.
        Return My.Computer.FileSystem.CombinePath(Environment.GetFolderPath(Environment.SpecialFolder.CommonProgramFilesX86), My.Application.Info.CompanyName & "\" & My.Application.Info.AssemblyName) & "\"
    End Function

    Private Sub BtnProbes_Click(sender As Object, e As EventArgs) Handles BtnProbes.Click

        Dim sa As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        MsgBox(sa)

        Dim sb As String = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData
        MsgBox(sb)

        MsgBox(Me.Filename)

    End Sub
End Class
