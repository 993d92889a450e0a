''' <summary>
''' Rounds a decimal string to a whole number, accepting a comma separator and treating empty input
''' as zero.
''' </summary>
Module functionValues


    Public Function trouveValRound(ByVal s As String) As Single
        s = Replace(s, ",", ".")
        If s = "" Then s = "0"

        Dim IP As Single = 0
        'tentative convertion
        Try
            IP = Val(s)
        Catch ex As Exception
        End Try
        Return Math.Round(IP)
    End Function



End Module
