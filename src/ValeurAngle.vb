''' <summary>
''' Keeps three views of one angle in step: decimal degrees in AngleNumerique, degree-minute-second
''' parts in Deg, Min and Sec, and radians in AngleRadians. The degree, MinSec and RadiansC options
''' choose which view's controls are enabled. Each ValueChanged handler converts only while its own
''' option is checked, so converted values written into the other controls do nothing further.
''' Decimal degrees are split by CalculToMin, the parts are summed by CalculToDegrees and
''' CalculToRadians, and radians are divided back into degrees, capped and split.
''' </summary>
Public Class ValeurAngle

    ''' <summary>
    ''' Checking the degree option leaves only AngleNumerique editable; unchecking it enables the
    ''' three part boxes instead.
    ''' </summary>
    Private Sub degree_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles degree.CheckedChanged
        If degree.Checked = True Then
            AngleNumerique.Enabled = True
            Deg.Enabled = False
            Min.Enabled = False
            Sec.Enabled = False
            AngleRadians.Enabled = False
        Else
            Deg.Enabled = True
            Min.Enabled = True
            Sec.Enabled = True
            AngleNumerique.Enabled = False
            AngleRadians.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checking MinSec enables the part boxes and disables both decimal fields; unchecking it
    ''' reopens AngleNumerique.
    ''' </summary>
    Private Sub MinSec_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinSec.CheckedChanged
        If MinSec.Checked = True Then
            Deg.Enabled = True
            Min.Enabled = True
            Sec.Enabled = True
            AngleNumerique.Enabled = False
            AngleRadians.Enabled = False

        Else
            AngleNumerique.Enabled = True
            Deg.Enabled = False
            Min.Enabled = False
            Sec.Enabled = False
            AngleRadians.Enabled = False

        End If
    End Sub

    Private Sub CalculToMin()
        ' Any exception ends the split silently, so a part assigned before the failure keeps its
        ' new value.
        Try
            ' The angle is rounded to whole seconds, then split with truncating division, so a
            ' negative angle gives negative parts. Example: 12.5125 gives 45045 s, so 12, 30, 45.
            Dim Deg, Min, Sec As Integer
            Dim res As Long = CLng(Math.Round(AngleNumerique.Value * 3600))
            Deg = CInt(res \ 3600)
            ' convert rest into minutes
            Min = CInt((res Mod 3600) \ 60)
            ' the remaining gives the seconds
            Sec = CInt(res Mod 60)
            ' These assignments raise the part ValueChanged handlers, which recompute only when
            ' MinSec is checked.
            Me.Deg.Value = Deg
            Me.Min.Value = Min
            Me.Sec.Value = Sec

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds degrees, minutes/60 and seconds/3600, so 12, 30 and 45 give 12.5125, then caps the sum
    ''' to the range -360 to 360.
    ''' </summary>
    Private Sub CalculToDegrees()

        Dim TotDegrees As Double
        Dim Min As Double
        Dim Sec As Double
        TotDegrees = Deg.Value
        Min = Me.Min.Value / 60
        Sec = Me.Sec.Value / 60 / 60
        TotDegrees = TotDegrees + Min + Sec
        ' max angle
        If TotDegrees > 360 Then
            TotDegrees = 360
        End If
        If TotDegrees < -360 Then
            TotDegrees = -360
        End If
        AngleNumerique.Value = TotDegrees
    End Sub

    ''' <summary>
    ''' Uses the same sum as CalculToDegrees but without the cap, then scales it by radians.
    ''' </summary>
    Private Sub CalculToRadians()

        Dim TotDegrees As Double
        Dim Min As Double
        Dim Sec As Double
        TotDegrees = Deg.Value
        Min = Me.Min.Value / 60
        Sec = Me.Sec.Value / 60 / 60
        TotDegrees = TotDegrees + Min + Sec
        AngleRadians.Value = TotDegrees * radians

    End Sub


    ''' <summary>
    ''' Checking this option leaves AngleRadians as the only editable field.
    ''' </summary>
    Private Sub Radians_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadiansC.CheckedChanged
        If RadiansC.Checked = True Then
            AngleNumerique.Enabled = False
            Deg.Enabled = False
            Min.Enabled = False
            Sec.Enabled = False
            AngleRadians.Enabled = True
        Else
            Deg.Enabled = False
            Min.Enabled = False
            Sec.Enabled = False
            AngleNumerique.Enabled = False
            AngleRadians.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' A typed period is entered as a comma, so either key can be used as the decimal point.
    ''' </summary>
    Private Sub AngleNumerique_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AngleNumerique.KeyPress
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
    End Sub
    ' met à jour les degrés min sec et l'angle en radians selon l'angle en degrés
    Private Sub AngleNumerique_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AngleNumerique.ValueChanged
        ' Updates both other views only while decimal degrees is the chosen input.
        If degree.Checked = True Then
            CalculToMin()
            AngleRadians.Value = AngleNumerique.Value * radians
        End If
    End Sub

    Private Sub Sec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sec.ValueChanged
        ' Each part handler recomputes both decimal views from all three parts, so a change to any
        ' one part updates them.
        If MinSec.Checked = True Then
            CalculToDegrees()
            CalculToRadians()
        End If
    End Sub

    Private Sub Min_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Min.ValueChanged
        If MinSec.Checked = True Then
            CalculToDegrees()
            CalculToRadians()
        End If
    End Sub

    Private Sub Deg_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Deg.ValueChanged
        If MinSec.Checked = True Then
            CalculToDegrees()
            CalculToRadians()
        End If
    End Sub
    ' met à jour l'angle en degrés et les degrés min sec selon l'angle en radians
    Private Sub AngleRadians_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AngleRadians.ValueChanged
        If RadiansC.Checked = True Then
            ' Dividing by radians reverses the degree-to-radian scaling, and the result gets the
            ' same ±360 cap as CalculToDegrees.
            Dim TotDegrees As Double = AngleRadians.Value / radians
            If TotDegrees > 360 Then TotDegrees = 360
            If TotDegrees < -360 Then TotDegrees = -360
            AngleNumerique.Value = TotDegrees
            ' CalculToMin reads AngleNumerique, so it must run after the value is set above.
            CalculToMin()
        End If
    End Sub

    Private Sub AngleRadians_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AngleRadians.KeyPress
        If e.KeyChar = "." Then
            e.KeyChar = ","
        End If
    End Sub


End Class
