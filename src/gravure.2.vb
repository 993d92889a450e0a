' Converts text one character per call into single-line-font engraving G-code, and keeps the
' shared writing position so that successive calls lay glyphs side by side. retourneprog takes the
' lower-left origin of the next glyph from the fields gravx and gravy, scales a fixed grid by
' gravech and cuts at the Z depth in gravprof. It emits G0 rapid approaches, Z plunges, G1 lines
' and G2/G3 radius arcs, then lifts to Z1. Most characters also move gravx and lgx right by the
' glyph's advance, so calls must follow text order. The "[" character instead returns gravx to
' pointpublic.X, clears lgx and moves gravy down one text line.
Partial Public Class gravure
    Inherits Form


    ''' <summary>
    ''' Returns the G-code block for the single character st and, as a side effect, advances the pen
    ''' fields. It snapshots gravx and gravy, lets the matching Case add its advance and append
    ''' strokes, then always appends a final lift. Worked example for "A" with gravx 10, gravy 20
    ''' and gravech 1.5: G0 X10 Y23, plunge, G1 X10 Y27.5, G2 X13 Y27.5 R1.5, G1 X13 Y23, lift, G0
    ''' X10 Y26, plunge, G1 X13 Y26, then G0 Z1. gravx ends at 14.5, ready for the next character.
    ''' </summary>
    Private Function retourneprog(ByVal st As String) As String
        ' Single-precision copies of the origin, taken before any Case changes gravx. Every
        ' coordinate of the glyph is therefore measured from where the glyph began, not from the
        ' already advanced position.
        Dim posx, posy As Single
        ' Holds the left edge of the glyph as text. Most Cases write it directly wherever a stroke
        ' touches x offset 0, so it must be set before the advance is added to gravx.
        Dim tgx As String
        ' Output accumulates here by repeated concatenation. It starts empty, so a character that
        ' matches no Case yields only the trailing lift.
        Dim prog As String = ""

        Dim finl As String
        ' vbNewLine is a carriage return plus line feed, so each G-code command ends up on its own
        ' line of the returned text.
        finl = vbNewLine


        ' Rounded to three decimals like the other coordinates. The implicit Double-to-String
        ' conversion, like every number joined with & below, formats with the current culture, so
        ' the decimal separator in the output follows the machine's regional settings.
        tgx = Math.Round(gravx, 3)
        posx = gravx
        ' posy is the bottom of the character cell. Descenders reach it, the baseline sits
        ' 2*gravech above it, x-height is 4*gravech and cap height is 6*gravech.
        posy = gravy
        ' Compares the whole string, with one Case per glyph or glyph group. With no Case Else, a
        ' string that matches nothing, including any string of several characters, leaves gravx,
        ' gravy and lgx unchanged and returns just the lift. In the comments below, a point (a, b)
        ' means X = posx + a*gravech and Y = posy + b*gravech.
        Select Case st
            ' toutes les lettres de A à Z

            Case "A"
                ' Every capital advances three grid units while its strokes stay between x 0 and
                ' 2, leaving one blank unit before the next glyph. With gravech 2, a capital is 4
                ' wide and the next glyph starts 6 further right. Unlike the lowercase advance,
                ' this amount is not rounded.
                gravx += (3 * gravech)
                ' lgx receives the same advance as gravx, so it holds the running width of the
                ' current line since the last "[".
                lgx += (3 * gravech)
                ' A starts at its lower-left foot (0, 2) with a rapid move. That move happens
                ' above the work only because the previous call ended with G0 Z1.
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                ' Plunges to engraving depth at feed rate; gravprof is written as stored, without
                ' rounding.
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                ' Clockwise arc of radius 1 from (0, 5) to (2, 5). The endpoints are exactly two
                ' radii apart, so the arc is a half circle that forms the rounded apex.
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                ' Lifts to Z1 before the rapid move to the crossbar so the travel does not cut.
                ' This lift uses G1 at feed rate, while some other glyphs lift with G0.
                prog = prog + "G1 Z1" + finl
                ' The crossbar runs at height 4, halfway between baseline and cap height, from x 0
                ' to 2.
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl


            ' B is one continuous stroke: up the stem to (0, 6), two clockwise half-circle bowls
            ' on the right joined at height 4, and back to the foot. The segment from (1, 4) to
            ' (0, 4) and back is cut twice, so the tool never has to lift.
            Case "B"
                gravx += (3 * gravech)
                lgx += (3 * gravech)

                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & (posy + (6 * gravech)) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                ' Going clockwise from (1, 6) to (1, 4) with radius 1 bulges to the right,
                ' reaching x 2 at its widest.
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                ' Goes back to the stem and then out again along the same line, so the lower bowl
                ' starts from (1, 4) like the upper one ended.
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl


            ' C begins at the lower right (2, 3) and sweeps a clockwise half circle underneath to
            ' (0, 3). It then climbs the left side and sweeps clockwise over the top to end at (2,
            ' 5), leaving the right side open between heights 3 and 5.
            Case "C"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G2 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl


            ' D goes up the stem to (0, 6) and along the top to (1, 6), then takes a quarter arc
            ' down to (2, 5). It follows the straight right side to (2, 3), takes a quarter arc to
            ' (1, 2) and returns to the foot, closing the outline in one stroke.
            Case "D"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                ' The endpoints are a quarter circle apart at radius 1, so this clockwise arc
                ' rounds the upper right corner around the centre (1, 5).
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl


            ' E cuts its rounded left side as one stroke from the bottom right (2, 2) to the top
            ' right (2, 6), with quarter arcs at both corners. It then lifts and cuts the middle
            ' bar at height 4 separately.
            Case "E"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                ' Going clockwise from (1, 2) to (0, 3) turns from the bottom of the centre (1, 3)
                ' to its left side, rounding the lower left corner.
                prog = prog & "G2 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog + "G0 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl


            ' F reuses E's upper half: the stem from the baseline to (0, 5), the rounded top
            ' corner and the top bar to x 2. Its middle bar is shorter and stops at x 1.
            Case "F"
                gravx += (3 * gravech)
                lgx += (3 * gravech)

                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog + "G0 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl


            ' G starts at the upper right (2, 5) and runs counter-clockwise. It takes the top arc
            ' to (0, 5), goes down the left side, takes the bottom arc to (2, 3), then rises to
            ' height 4 and turns inward to (1, 4) for the spur.
            Case "G"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                ' G3 is counter-clockwise, so going from (2, 5) to (0, 5) it passes over the top.
                ' A G2 between the same points would pass underneath instead.
                prog = prog & "G3 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & (posy + (3 * gravech)) & " R" & (1 * gravech) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl


            ' H is three separate strokes, each preceded by a lift and a rapid move: left stem,
            ' crossbar at height 4, then right stem.
            Case "H"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl


            Case "I"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl


            ' J starts at (0, 3) and hooks counter-clockwise underneath to (2, 3). It then rises
            ' to cap height and ends with a top bar back to x 0.
            Case "J"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G3 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl


            ' K cuts the stem first. The second stroke leaves the stem at height 4, goes to (1, 4)
            ' and up to (2, 6). The third starts again at (1, 4) and runs down to (2, 2).
            Case "K"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl


            ' L is a single stroke down from (0, 6) and along the baseline to x 2.
            Case "L"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' M is one stroke: up the left side, down to the middle point (1, 5), up to (2, 6) and
            ' down the right side.
            Case "M"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl


            ' N is one stroke: up the left side, diagonally down to (2, 2), then up to (2, 6).
            Case "N"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl


            ' O is a stadium shape: two straight sides from height 3 to 5 joined by clockwise half
            ' circles of radius 1, closing back at its start (0, 3).
            Case "O"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G2 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl


            ' P goes up the stem to cap height and along the top to (1, 6). A clockwise bowl then
            ' brings it down to (1, 4) and back to the stem.
            Case "P"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl


            ' Q cuts O's outline, then a separate tail from the inside point (1, 3) down to the
            ' lower right (2, 2).
            Case "Q"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & (posy + (3 * gravech)) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & (posy + (5 * gravech)) & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G2 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl


            ' R repeats P and adds a leg from where the bowl meets (1, 4) down to (2, 2).
            Case "R"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl


            ' S is one stroke of four chained arcs from (2, 5) to (0, 2.82): a counter-clockwise
            ' top, then arcs of radius 0.92, 1.28 and 1.02 forming the spine and the lower curve.
            ' Each arc ends where the next one starts, so changing one endpoint or radius means
            ' adjusting the neighbouring arc too. Each radius must stay at least half the distance
            ' between its endpoints, or no such arc exists.
            Case "S"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & "  Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G3 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (0.98 * gravech), 3) & " Y" & Math.Round(posy + (4.19 * gravech), 3) & " R" & Math.Round(0.92 * gravech, 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2.82 * gravech), 3) & " R" & Math.Round(1.28 * gravech, 3) & finl
                prog = prog & "G2 X" & tgx & " Y" & Math.Round(posy + (2.82 * gravech), 3) & " R" & Math.Round(1.02 * gravech, 3) & finl


            ' T cuts the stem at x 1 first, then the top bar from (0, 6) to (2, 6).
            Case "T"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl


            ' U goes down the left side from cap height, takes a counter-clockwise half circle
            ' underneath from (0, 3) to (2, 3), then goes up the right side.
            Case "U"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl


            ' V is one stroke from (0, 6) down to the point (1, 2) and back up to (2, 6).
            Case "V"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl


            ' W goes down the left side to the baseline, up to the middle peak (1, 3), down to (2,
            ' 2), then up the right side.
            Case "W"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & (posy + (2 * gravech)) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl


            ' X is two separate diagonals, each crossing the full cell from corner to corner.
            Case "X"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl


            ' Y joins its two arms at (1, 5). After a lift, the stem starts at that junction and
            ' runs down to the baseline.
            Case "Y"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl


            ' Z is the top bar, a diagonal back to (0, 2), then the bottom bar, all in one stroke.
            Case "Z"
                gravx += (3 * gravech)
                lgx += (3 * gravech)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' Lowercase letters, their listed accented forms and digits advance by 2.25 grid units
            ' rounded to one decimal. Math.Round sends midpoints to the even digit: gravech 1
            ' gives 2.2, gravech 1.5 gives 3.375 which becomes 3.4, and gravech 2 gives 4.5. Most
            ' of these glyphs still reach x 2, leaving roughly a quarter unit of space. Accented
            ' letters share the plain letter's strokes; no accent is cut.
            Case "a", "à", "â"
                ' minuscules
                gravx += Math.Round(2.25 * gravech, 1)
                ' lgx takes the same rounded amount as gravx, so the two stay in step for these
                ' glyphs.
                lgx += Math.Round(2.25 * gravech, 1)
                ' a starts at the baseline on the right (2, 2). It draws the left bowl clockwise
                ' from (1, 2) to (1, 4) around the centre (1, 3), goes right along x-height, then
                ' down the right stem.
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' b runs its ascender from (0, 6) down to the baseline. It then draws a
            ' counter-clockwise bowl on the right from (1, 2) up to (1, 4) and returns to the
            ' stem.
            Case "b"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl


            ' c follows the same path as a without the closing stem, ending at (2, 4).
            Case "c"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl


            ' d runs its ascender on the right from (2, 6) down to the baseline. It then draws the
            ' bowl clockwise on the left and ends back at (2, 4).
            Case "d"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & (1 * gravech) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl

            ' e follows c's lower curve, continues at x-height to (1.5, 4), then turns down
            ' through a clockwise half circle of radius 0.5 to (1.5, 3). It ends with the bar left
            ' to x 0 at height 3.
            Case "e", "é", "è", "ê"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(0.5 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl

            ' f runs its stem at x 0.5 up from the baseline, hooks clockwise over to (1.5, 6) and
            ' finishes at (2, 6). The crossbar at height 4 runs from x 0.5 to 1.5. The hook's
            ' radius is written as gravech without rounding.
            Case "f"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & " R" & (1 * gravech) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl

            ' g starts at the bottom of the descender (0, 0) and curves counter-clockwise up to
            ' (2, 1). It rises on the right to x-height, draws the bowl counter-clockwise down the
            ' left side, and closes it at (2, 2).
            Case "g"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & posy & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & posy & finl
                prog = prog & "G3 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (1 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' h runs its ascender down to the baseline, then back up the stem to height 3, so that
            ' stretch is cut twice. A clockwise arch of radius 1 then crosses to (2, 3), and the
            ' stroke ends at the baseline.
            Case "h"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' i has a body with a curved foot from (2, 2) to (1, 3), rising to x-height. After a
            ' lift, the dot at (1, 5) is made by plunging and moving to the same point, so only
            ' the tool's own footprint is cut.
            Case "i", "î", "ï"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl

            ' j starts at the descender tip (0, 0) and curves counter-clockwise up to x 1.5. It
            ' rises to x-height and ends with a short bar left to x 0.5. The dot is plunged at (1,
            ' 5), not above the stem at x 1.5.
            Case "j"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy, 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy, 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (1 * gravech), 3) & " R" & (1 * gravech) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl

            ' k cuts its ascender first. From the stem at height 4 it loops right to (1.5, 4),
            ' goes down a clockwise half circle of radius 0.5 to (1.5, 3), and returns to the
            ' stem. A final leg runs from (1, 3) to (2, 2).
            Case "k"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(0.5 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl


            ' l runs its ascender down at x 1 and curves counter-clockwise at the foot out to (2,
            ' 2).
            Case "l"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl

            ' m starts its stem at x 0 from x-height down to the baseline, then goes back up to
            ' height 3.5. Two arches follow, each spanning one unit, with stems at x 1 and x 2.
            ' Each stem below 3.5 is cut down and, for the middle one, up again.
            Case "m"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & (posy + (3.5 * gravech)) & finl
                ' The arc spans one unit, so a half circle would have radius 0.5*gravech; the
                ' fixed 0.1 makes the arch flatter. That addition does not scale: with gravech 1,
                ' R is 0.6 and the arch rises about 0.27 instead of 0.5. With gravech 4, R is 2.1
                ' against a half-chord of 2.
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3.5 * gravech), 3) & " R" & (Math.Round(0.5 * gravech, 3) + 0.1) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3.5 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3.5 * gravech), 3) & " R" & (Math.Round(0.5 * gravech, 3) + 0.1) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' n has the same shape as m's first arch, but two units wide, with the arch starting
            ' at height 3.
            Case "n"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                ' The radius is gravech plus a fixed 0.1, just over half the two-unit span, so the
                ' arch is a little less than a half circle. With gravech 2 the chord is 4, R is
                ' 2.1, and the arch rises about 1.46 instead of 2.
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & (Math.Round(1 * gravech, 3) + 0.1) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' o is two clockwise arcs between (0, 3) and (2, 3), one over the top and one back
            ' underneath, forming a closed loop.
            Case "o", "ô"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                ' The radius exceeds half the chord by 0.02, so each arc is less than a half
                ' circle and its centre sits just off the line between the endpoints. With gravech
                ' 1, R is 1.02 and the loop spans only about 2.18 to 3.82 in height.
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & (Math.Round(1 * gravech, 3) + 0.02) & finl
                prog = prog & "G2 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & (Math.Round(1 * gravech, 3) + 0.02) & finl

            ' p draws the bowl counter-clockwise around the right from (0, 2) up to (1, 4),
            ' returns to the stem at x-height, then runs down the descender to (0, 0), all in one
            ' stroke.
            Case "p"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy, 3) & finl

            ' q draws c's bowl, then a descender on the right from x-height down to (2, 0).
            Case "q"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy, 3) & finl

            ' r runs its stem at x 0.5 from x-height down to the baseline and back up to height 3.
            ' A clockwise shoulder then reaches (1.5, 4), and the stroke ends at (2, 4).
            Case "r"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl

            ' s runs along the baseline from (0, 2) to (1.5, 2), turns up a counter-clockwise half
            ' circle to (1.5, 3), and crosses to (0.5, 3). It then turns up a clockwise half
            ' circle to (0.5, 4) and ends at (2, 4). Both turns have radius 0.5.
            Case "s"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(0.5 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(0.5 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl

            ' t runs its stem at x 0.5 down from cap height, with a counter-clockwise foot ending
            ' at (2, 2). A crossbar at height 5 then runs from x 0 to 1.5.
            Case "t"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl

            ' u goes down the left side from x-height and takes a counter-clockwise bottom arc to
            ' (2, 3). It rises up the right side to x-height, then descends again to the baseline,
            ' so the right stem is cut twice.
            Case "u", "û"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                ' The radius gets the same fixed 0.1 enlargement as n, so the bottom curve is a
                ' little flatter than a half circle.
                prog = prog & "G3 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & (Math.Round(1 * gravech, 3) + 0.1) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' v is one stroke from x-height at x 0 down to the point (1, 2) and back up to x 2.
            Case "v"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl

            ' w zigzags from x-height through (0.5, 2), the middle peak (1, 3) and (1.5, 2),
            ' ending back at x-height on the right.
            Case "w"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl

            ' x is two crossing diagonals between x-height and the baseline, with a lift between
            ' them.
            Case "x"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl

            ' y repeats u's shape, then continues the right stem down to (2, 1), hooks clockwise
            ' to (1, 0) and ends at (0, 0).
            Case "y"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (1 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy, 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy, 3) & finl

            ' z is the top bar at x-height, a diagonal back to (0, 2), then the bottom bar.
            Case "z"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' Digits use the lowercase advance even though most reach cap height. 0 is O's stadium
            ' outline plus a diagonal slash from (0, 3) to (2, 5), cut after a lift.
            Case "0"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G2 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl

            ' 1 cuts a flag from (0, 5) up to (1, 6) and the stem down at x 1, then a separate
            ' base bar from x 0 to 2.
            Case "1"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' 2 is one stroke of three arcs and two lines, ending in a baseline bar from (0.31, 2)
            ' to (2, 2). Each radius is its grid value scaled by gravech, rounded, plus a fixed
            ' 0.05, 0.1 or 0.02 that does not scale, so those additions weigh more at small sizes.
            ' Neighbouring arcs share endpoints, so moving one point changes two arcs.
            Case "2"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & (posy + (5 * gravech)) & " R" & (Math.Round(1 * gravech, 3) + 0.05) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & (posy + (3.74 * gravech)) & " R" & (Math.Round(1.71 * gravech, 3) + 0.1) & finl
                prog = prog & "G3 X" & Math.Round(posx, 3) & " Y" & Math.Round(posy + (2.6 * gravech), 3) & " R" & (Math.Round(3.47 * gravech, 3) + 0.1) & finl
                prog = prog & "G1 X" & Math.Round(posx, 3) & " Y" & Math.Round(posy + (2.39 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (0.31 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & " R" & (Math.Round(0.35 * gravech, 3) + 0.02) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & " " & finl

            ' 3 goes from the lower left around a counter-clockwise bowl on the right up to (1,
            ' 4), in to (0, 4), and back out to (1, 4). A second bowl then rises to (1, 6) and the
            ' stroke ends at (0, 6). The middle segment is cut twice.
            Case "3"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & (posy + (4 * gravech)) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl

            ' 4 runs a diagonal from (1, 6) down-left to (0, 3) and across to (2, 3). A separate
            ' stem at x 1 then runs from height 4 to the baseline.
            Case "4"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' 5 draws the bottom bowl counter-clockwise from the baseline up to (1, 4), goes left
            ' to x 0, climbs to cap height, and finishes with the top bar to x 2.
            Case "5"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl

            ' 6 draws the lower loop as two clockwise half circles through (0, 3) and (2, 3). The
            ' left side then rises to (0, 5), and a clockwise arc ends at (2, 5).
            Case "6"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G2 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl

            ' 7 runs from (0, 2) diagonally up to (2, 6) and back along the top bar to x 0. A
            ' separate cross stroke is then cut at height 4.
            Case "7"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl

            ' 8 is one stroke from (1, 2) through (1, 4) and (1, 6) and back. The arc directions
            ' alternate G2, G3, G3, G2, cutting in turn the lower loop's left half, the upper
            ' loop's right half, the upper loop's left half and the lower loop's right half. The
            ' pen crosses itself at (1, 4).
            Case "8"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl

            ' 9 takes a bottom arc counter-clockwise from (0, 3) to (2, 3) and goes up the right
            ' side to (2, 5). Two counter-clockwise half circles follow, over the top to (0, 5)
            ' and underneath back to (2, 5), closing the head.
            Case "9"
                gravx += Math.Round(2.25 * gravech, 1)
                lgx += Math.Round(2.25 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G3 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & (posx + (2 * gravech)) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G3 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl

            ' The dot is a plunge at (1, 2) followed by a zero-length move, so its size is the
            ' tool's footprint. The advance is two units.
            Case "."
                ' gravx and lgx use the same expression, so they advance by the same amount.
                gravx += Math.Round(2 * gravech, 1)
                lgx += Math.Round(2 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

            ' Unlike the capitals, gravx advances by the exact 3*gravech while lgx gets that value
            ' rounded to one decimal. The two can therefore differ by up to 0.05 per character:
            ' with gravech 1.234, gravx moves 3.702 and lgx moves 3.7.
            Case "?"
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                ' The hook goes clockwise over the top, then a wider arc and a reverse arc bring
                ' it to x 1, and it runs straight down to height 2.48. After a rapid lift, the dot
                ' is plunged at (1, 2.15), and the lift after the Select raises the tool from it.
                prog = prog & "G0 X" & tgx & " Y" & (posy + (5 * gravech)) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1.37 * gravech), 3) & " Y" & Math.Round(posy + (3.97 * gravech), 3) & " R" & Math.Round(1.71 * gravech, 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3.19 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2.48 * gravech), 3) & finl
                prog = prog + "G0 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2.15 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl

            ' The advance is two units: unrounded for gravx, rounded for lgx. The dot at the
            ' baseline (1, 2) is made first, then the bar from (1, 3) up to (1, 6).
            Case "!"
                gravx += (2 * gravech)
                lgx += Math.Round(2 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl

            ' The comma is a short diagonal from (0, 2) up to (1, 3).
            Case ","
                gravx += (2 * gravech)
                lgx += Math.Round(2 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl

            ' The semicolon is the comma's stroke plus a dot plunged at (1, 4).
            Case ";"
                gravx += (2 * gravech)
                lgx += Math.Round(2 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog + "G1 Z1" + finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl

            ' The double quote is two short vertical ticks at x 0.5 and x 1.5, from cap height
            ' down to 5. Here the lift between them is joined with &; for string operands, & and +
            ' both concatenate.
            Case """"
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 Z1" & finl
                prog = prog & "G0 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl

            ' The hyphen is a single bar at height 3 from x 0 to 2.
            Case "-"
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl

            ' The plus is a horizontal bar at height 3, then a vertical at x 1 from 2 to 4,
            ' crossing at (1, 3).
            Case "+"
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z1" & finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl

            ' The slash is one diagonal across the full cell from (0, 2) to (2, 6).
            Case "/"
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & (posy + (2 * gravech)) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl

            ' The equals sign is an upper bar at height 4 and a lower bar at 3, each cut from left
            ' to right.
            Case "="
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z1" & finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
            ' The hash is four strokes with lifts between: two horizontal bars and two slanted
            ' uprights. The lower bar starts at x -0.2, so it reaches into the space left by the
            ' previous glyph. Right after "[", it extends slightly left of pointpublic.X.
            Case "#"
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 Z1" & finl
                prog = prog & "G0 X" & Math.Round(posx - (0.2 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1.8 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & finl
                prog = prog & "G1 Z1" & finl
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G1 Z1" & finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl

            ' The outer curve runs from (2, 2) around the left and over the top, then down to (2,
            ' 3.5). An inner spiral of three clockwise arcs of radius 1.5 passes through (1, 2.5)
            ' and (0.2, 4) to (1, 5), and a final line runs out to (2, 5).
            Case "@"
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G2 X" & tgx & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl

                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (3.5 * gravech), 3) & finl
                ' This radius is written as 1.5*gravech without rounding, while the next two arcs
                ' of the spiral round it to three decimals.
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2.5 * gravech), 3) & " R" & (1.5 * gravech) & finl
                prog = prog & "G2 X" & Math.Round(posx + (0.2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & " R" & Math.Round(1.5 * gravech, 3) & finl

                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & " R" & Math.Round(1.5 * gravech, 3) & finl

                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl

            ' From (2, 2), a clockwise quarter arc turns in to x 1, a straight line rises to
            ' height 5, and a clockwise quarter arc turns out to (2, 6).
            Case "("
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                prog = prog & "G0 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl

            ' Mirrors the opening parenthesis: it starts at x 0, and counter-clockwise arcs bow
            ' toward x 1.
            Case ")"
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G3 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (3 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (5 * gravech), 3) & finl
                prog = prog & "G3 X" & tgx & " Y" & Math.Round(posy + (6 * gravech), 3) & " R" & Math.Round(1 * gravech, 3) & finl

            ' The micro sign starts with a tail from the descender (0, 0) up to (0.5, 2) and a
            ' left stem to x-height. It comes back down to 2.5 and curves counter-clockwise to (1,
            ' 2), crosses to (1.5, 2), then takes a second counter-clockwise curve up the right
            ' stem to x-height.
            Case "µ"
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & Math.Round(posy, 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (0.5 * gravech), 3) & " Y" & Math.Round(posy + (2.5 * gravech), 3) & finl
                prog = prog & "G3 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & " R" & Math.Round(0.5 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (1.5 * gravech), 3) & " Y" & Math.Round(posy + (2 * gravech), 3) & finl

                prog = prog & "G3 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2.5 * gravech), 3) & " R" & Math.Round(0.5 * gravech, 3) & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (4 * gravech), 3) & finl

            ' The percent sign is a slash from (0, 2) to (2, 6), then a small circle at the top
            ' left and one at the bottom right. Each circle is two clockwise half circles of
            ' radius 0.5 between points one unit apart.
            Case "%"
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)
                prog = prog & "G0 X" & tgx & " Y" & (posy + (2 * gravech)) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G1 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (6 * gravech), 3) & finl
                prog = prog & "G1 Z1" & finl
                ' After the lift, this move to the top circle's start is a G1, so it travels at
                ' feed rate with the tool at Z1 rather than as a rapid.
                prog = prog & "G1 X" & tgx & " Y" & Math.Round(posy + (5.5 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (5.5 * gravech), 3) & " R" & Math.Round(0.5 * gravech, 3) & finl
                ' The radius here is 0.5*gravech without rounding, while its partner arc on the
                ' line above is rounded.
                prog = prog & "G2 X" & tgx & " Y" & Math.Round(posy + (5.5 * gravech), 3) & " R" & (0.5 * gravech) & finl
                prog = prog & "G1 Z1" & finl
                prog = prog & "G0 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2.5 * gravech), 3) & finl
                prog = prog & "G1 Z" & gravprof & finl
                prog = prog & "G2 X" & Math.Round(posx + (2 * gravech), 3) & " Y" & Math.Round(posy + (2.5 * gravech), 3) & " R" & Math.Round(0.5 * gravech, 3) & finl
                prog = prog & "G2 X" & Math.Round(posx + (1 * gravech), 3) & " Y" & Math.Round(posy + (2.5 * gravech), 3) & " R" & Math.Round(0.5 * gravech, 3) & finl

            ' The space and the typographic apostrophe only advance the position by three units.
            ' Nothing is cut, though the trailing lift is still emitted.
            Case " ", "’"
                ' cas spéciaux
                ' écart entre les lettres
                gravx += 3 * gravech
                lgx += Math.Round(3 * gravech, 1)

            ' "[" acts as a line break: gravx goes back to pointpublic.X, lgx restarts at 0, and
            ' gravy drops by the full six-unit cell height. No coordinates are emitted, so the
            ' tool only moves on the next glyph's rapid approach.
            Case "["
                ' restore les X comme au debut
                gravx = pointpublic.X
                lgx = 0
                ' Descenders reach posy and capitals reach posy + 6*gravech, so the new line's cap
                ' height lands exactly on the old line's descender depth. With gravy 20 and
                ' gravech 1.5, the new gravy is 11 and its capitals reach 20.
                gravy -= (6 * gravech)


        End Select
        ' Every path through the Select ends here, so each call finishes with the tool raised to
        ' Z1 by a rapid move. The next glyph's opening G0 in X and Y relies on this to travel
        ' above the work. For the space, "[" and unmatched strings, this line is the whole output.
        prog = prog + "G0 Z1" + finl
        ' Assigning to the function name sets the return value. The block ends with a line break,
        ' so the caller can append successive results directly.
        retourneprog = prog
    End Function

End Class
