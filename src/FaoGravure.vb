' Converts text, one character per call, into G-code strokes for engraving, inside the Windows
' Forms class FaoGravure. retourneprog reads the shared pen position gravx and gravy, the scale
' gravech and the cutting depth gravprof, and builds each glyph in a cell whose lower-left corner
' is that position. It uses rapid moves (G0), plunges and straight cuts (G1), and radius-form arcs
' (G2 clockwise, G3 counterclockwise). Each listed glyph then moves gravx and lgx on by its
' advance, so the next call starts where this one stopped, while "[" carries the pen back to
' pointpublic.X one line lower. Characters therefore have to be passed in reading order, and every
' returned block ends with the tool raised to Z1.
Partial Public Class FaoGravure
Inherits System.Windows.Forms.Form

    'Fonction qui génère le code macro correspondant à l'opération voulue par le programmateur
    'entrées : un caractère associé à une opération graphique
    Private Function retourneprog(ByVal st As String) As String
        ' ga and gb freeze the pen position as it was on entry. Every Case moves gravx on its
        ' first line, before any stroke is written, so all coordinates inside a glyph must be
        ' built from ga, gb or xp. A coordinate built from gravx would land one advance too far to
        ' the right.
        Dim ga, gb As Single
        ' xp is the cell's left edge: the entry X, rounded to three decimals and kept as text. It
        ' is concatenated directly wherever a stroke touches X = ga.
        Dim xp As String
        ' us collects the blocks of one glyph. It starts empty, so a character with no Case
        ' returns only the closing lift.
        Dim us As String = ""
        ' Each block ends with a carriage return and line feed, so the returned text is made of
        ' whole lines, its last one included.
        Dim ul As String = vbCrLf
        ' Read before the Select so that xp holds the position from before the chosen Case
        ' advances gravx.
        xp = Math.Round(gravx, 3)
        ' Glyph layout in units of gravech, measured from (ga, gb): descenders start at gb, the
        ' baseline is gb+2, the lowercase top is gb+4, capitals and ascenders reach gb+6, and the
        ' drawn width runs from ga to ga+2. With gravech = 1 and the pen at (10, 0), a capital
        ' fills X 10 to 12 and Y 2 to 6.
        ga = gravx : gb = gravy
        ' The whole string st is compared against single-character labels, so only a one-character
        ' string can match. A longer string, an empty one, or an unlisted character such as an
        ' accented capital skips every Case, leaves the position unchanged and returns only the
        ' lift block.
        Select Case st
            ' Capitals advance the pen by 3 gravech: 2 of drawn width plus 1 of gap. Tracing A
            ' with gravech = 1 at (10, 0): plunge at (10, 2), cut up to (10, 5), then a clockwise
            ' arc of radius 1 to (12, 5), which over a chord of 2 is an exact half circle across
            ' the top. Then cut down to (12, 2), lift, rapid to (10, 4) and cut the crossbar to
            ' (12, 4).
            Case "A"
                ' lgx receives exactly the same increment as gravx here. Only "[" sets it back to
                ' 0, so it holds the distance advanced along the current line.
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                ' Every stroke is a rapid G0 at the raised height, then this G1 plunge to
                ' gravprof, then the cutting moves. gravprof is written as it stands, without
                ' rounding.
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                ' In R form the end point and the radius fix the curve. With end points 2 gravech
                ' apart and R = 1 gravech, the centre is their midpoint (ga+1, gb+5), and G2 runs
                ' clockwise from the left of that centre through its top.
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                ' Lift between separate strokes of one glyph so the following rapid does not cut.
                ' A glyph's last stroke is not lifted inside its Case, because the common lift
                ' after the Select does that.
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' B is cut as one continuous path. It runs up the stem from gb+2 to gb+6, across to
            ' ga+1, then down a clockwise half circle bulging to ga+2 that ends at gb+4. It goes
            ' back along the middle to the stem and out to ga+1 again, then follows a second half
            ' circle down to the baseline and ends at the stem.
            Case "B"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & gb + 6 * gravech & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                ' Returning along the middle bar and then cutting back out retraces the same
                ' groove, which lets the lower bowl start without a lift.
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' C starts at the right end of its lower arm, (ga+2, gb+3). The first clockwise half
            ' circle passes under the centre (ga+1, gb+3) to the left edge, the line rises to
            ' gb+5, and the second half circle passes over the top back to ga+2, leaving the right
            ' side open.
            Case "C"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G2 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
            ' D rounds its two right-hand corners with clockwise quarter circles of radius 1. From
            ' (ga+1, gb+6) it curves round to (ga+2, gb+5), runs straight down to gb+3, curves
            ' round to (ga+1, gb+2), and returns along the baseline to the stem it started on.
            Case "D"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' E is drawn with rounded left corners. From the lower right (ga+2, gb+2) it cuts
            ' leftwards, follows a clockwise quarter circle up to the left edge, climbs the stem
            ' to gb+5, and takes another quarter circle to (ga+1, gb+6) before running out to
            ' ga+2. The middle bar at gb+4 is a second stroke.
            Case "E"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G2 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                ' This lift is written as a rapid G0. Like the G1 lifts used elsewhere, it leaves
                ' the tool at Z1 before the rapid to the next stroke.
                us = us & "G0 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' F reuses the rounded upper-left corner of E and has no lower arm. Its middle bar at
            ' gb+4 stops at ga+1, half the drawn width.
            Case "F"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G0 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' G: the first counterclockwise half circle goes from (ga+2, gb+5) over the top to the
            ' left edge, and the line drops to gb+3. The second half circle runs under the bottom
            ' to (ga+2, gb+3), and the path then climbs to gb+4 and turns inward to ga+1 to form
            ' the spur.
            Case "G"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G3 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & gb + 3 * gravech & " R" & 1 * gravech & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' H is three separate strokes: left stem, crossbar at gb+4 and right stem. Each is
            ' opened by a rapid and a plunge and closed by a lift.
            Case "H"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            Case "I"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            ' J cuts its hook first. From (ga, gb+3) a counterclockwise half circle passes under
            ' the centre to (ga+2, gb+3), then the right side rises to the top and a bar runs back
            ' to the left edge.
            Case "J"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G3 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            ' K cuts a full stem first. From mid-height (ga, gb+4) a short bar runs to ga+1 and
            ' the upper arm continues to (ga+2, gb+6). The lower leg restarts at (ga+1, gb+4) and
            ' runs to (ga+2, gb+2).
            Case "K"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' L starts at the top of its stem, so the stem and the foot form one path with no
            ' lift.
            Case "L"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' M dips only to gb+5 between its two stems, one quarter of the cap height, and ends
            ' at the bottom of the right stem.
            Case "M"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' N goes up the left stem, down the diagonal to (ga+2, gb+2) and up the right stem,
            ' all in one path.
            Case "N"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            ' O is a closed path: left side up, a half circle over the top, right side down, and a
            ' half circle under the bottom back to the start point (ga, gb+3).
            Case "O"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G2 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
            ' P is the upper half of B: stem, top bar, one half circle down to gb+4, then the bar
            ' back to the stem.
            Case "P"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' Q repeats O and then adds a separate tail from (ga+1, gb+3) out to the lower right
            ' corner.
            Case "Q"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & gb + 3 * gravech & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & gb + 5 * gravech & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G2 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' R is P plus a leg, cut as a second stroke from (ga+1, gb+4) to (ga+2, gb+2).
            Case "R"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' S uses fixed fractions of gravech for its inner points and radii (0.98, 4.19, 0.92,
            ' 1.28, 2.82 and 1.02), and they scale with gravech like every other value. A change
            ' to any of them must keep each arc's radius at least half of its chord, or the R form
            ' has no solution.
            Case "S"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & "  Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G3 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 0.98 * gravech, 3) & " Y" & Math.Round(gb + 4.19 * gravech, 3) & " R" & Math.Round(0.92 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2.82 * gravech, 3) & " R" & Math.Round(1.28 * gravech, 3) & ul
                us = us & "G2 X" & xp & " Y" & Math.Round(gb + 2.82 * gravech, 3) & " R" & Math.Round(1.02 * gravech, 3) & ul
            ' T cuts its stem first, from bottom to top, then the top bar across the full width as
            ' a second stroke.
            Case "T"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            ' U runs down the left side to gb+3, follows a counterclockwise half circle under the
            ' centre (ga+1, gb+3) to the right side, then climbs to the top.
            Case "U"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            ' V runs from the top left down to the bottom centre (ga+1, gb+2) and back up to the
            ' top right in one path.
            Case "V"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            ' W drops to the baseline, rises to (ga+1, gb+3), drops again at ga+2 and climbs the
            ' right side.
            Case "W"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & gb + 2 * gravech & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            ' X is two crossing diagonals, each cut as its own stroke.
            Case "X"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' Y's upper arms meet at (ga+1, gb+5), and the stem is a second stroke from that
            ' junction down to the baseline.
            Case "Y"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' Z is a top bar, a diagonal and a bottom bar, all in one path.
            Case "Z"
                gravx = gravx + 3 * gravech : lgx = lgx + 3 * gravech
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' Lowercase letters and digits advance by Math.Round(2.25 * gravech, 1), applied to
            ' gravx and lgx alike. Math.Round rounds a midpoint to even, so gravech = 1 gives 2.2,
            ' not 2.3, while gravech = 2 gives 4.5. à and â share the plain a strokes, and no
            ' accent is cut.
            Case "a", "à", "â"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                ' a runs from (ga+2, gb+2) left to ga+1, then follows a clockwise half circle of
                ' radius 1 round the left, reaching X = ga and ending at (ga+1, gb+4). It then
                ' cuts across to ga+2 and down the right side to the baseline.
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' b cuts the stem from gb+6 to the baseline, then a counterclockwise half circle from
            ' (ga+1, gb+2) round the right side to (ga+1, gb+4), closed by a line back to the
            ' stem.
            Case "b"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' c is the bowl of a without its right side, ending at (ga+2, gb+4).
            Case "c"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' d is cut starting from its ascender: down the right side from gb+6, along the
            ' baseline, round the left bowl, and back to the right side at gb+4.
            Case "d"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & 1 * gravech & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' e, é, è and ê share one shape: the bowl of c, then from (ga+1.5, gb+4) a clockwise
            ' half circle of radius 0.5 down to gb+3, then the bar across to the left edge.
            ' Accents are not cut.
            Case "e", "é", "è", "ê"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(0.5 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
            ' f cuts a stem at ga+0.5 from the baseline to gb+5, a clockwise quarter circle to
            ' (ga+1.5, gb+6), and a short line to ga+2. The crossbar at gb+4, from ga+0.5 to
            ' ga+1.5, is a second stroke.
            Case "f"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & " R" & 1 * gravech & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' g's stroke starts at the bottom of the descender, (ga, gb), and a counterclockwise
            ' quarter circle turns it up the right side to gb+4. The bowl is then cut
            ' counterclockwise round the left from (ga+1, gb+4) to (ga+1, gb+2) and closed to the
            ' right side.
            Case "g"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & gb & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & gb & ul
                us = us & "G3 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 1 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' h cuts its stem down to the baseline, goes back up the same groove to gb+3, follows
            ' a clockwise half circle that rises to gb+4 and lands at (ga+2, gb+3), and cuts down
            ' to the baseline.
            Case "h"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' i, î and ï run a clockwise quarter circle from the lower right (ga+2, gb+2) into the
            ' stem at (ga+1, gb+3), then up to gb+4, then cut the dot at (ga+1, gb+5). î and ï get
            ' the same single dot.
            Case "i", "î", "ï"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                ' The dot is a G1 to the very point the rapid just reached, a zero-length move, so
                ' the mark is only the plunge and the lift that follows.
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
            ' j starts at the descender's bottom left (ga, gb), turns up counterclockwise to the
            ' stem at ga+1.5, rises to gb+4, and ends with a short bar back to ga+0.5. Its dot at
            ' (ga+1, gb+5) is made the same way as the dot of i.
            Case "j"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + .5 * gravech, 3) & " Y" & Math.Round(gb, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 1 * gravech, 3) & " R" & 1 * gravech & ul
                us = us & "G1 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + .5 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
            ' k cuts its stem first. From (ga, gb+4) it then cuts out to ga+1.5, follows a
            ' clockwise half circle of radius 0.5 down to gb+3, and returns to the stem. The leg
            ' is a third stroke from (ga+1, gb+3) to (ga+2, gb+2).
            Case "k"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(0.5 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' l cuts a stem at ga+1 from gb+6 down to gb+3, then a counterclockwise quarter circle
            ' of radius 1 out to (ga+2, gb+2).
            Case "l"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
            ' m cuts its left stem down and back up to gb+3.5, an arch to (ga+1, gb+3.5), the
            ' middle stem down and up again, a second arch, and the right stem down. Each arch has
            ' a chord of gravech and R = Math.Round(0.5 * gravech, 3) + 0.1; the 0.1 is in machine
            ' units and does not scale.
            Case "m"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & gb + 3.5 * gravech & ul
                ' With a positive R the shorter arc is taken, so any radius above half the chord
                ' flattens the arch. For gravech = 1: chord 1 and R 0.6 give a rise of 0.6 -
                ' sqrt(0.36 - 0.25) ≈ 0.27, so the arch peaks near gb+3.77 instead of gb+4.
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round((gb + 3.5 * gravech), 3) & " R" & ((Math.Round(0.5 * gravech, 3) + 0.1)) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3.5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round((gb + 3.5 * gravech), 3) & " R" & (Math.Round(0.5 * gravech, 3) + 0.1) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' n cuts its stem down, goes back up to gb+3, cuts one arch to (ga+2, gb+3), and comes
            ' down the right side. Its radius is Math.Round(gravech, 3) + 0.1. For gravech = 1, R
            ' = 1.1 over a chord of 2 gives a rise of about 0.64, so the arch peaks near gb+3.64.
            Case "n"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                ' & binds after +, so the radius is summed before it is turned into text, giving
                ' R1.1 for gravech = 1.
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) + 0.1 & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' o and ô use two clockwise arcs between (ga, gb+3) and (ga+2, gb+3), one over the top
            ' and one back under, each with R = gravech + 0.02. For gravech = 1 the rise is 1.02 -
            ' sqrt(1.0404 - 1) ≈ 0.82. The loop therefore spans about gb+2.18 to gb+3.82 rather
            ' than a full circle of diameter 2.
            Case "o", "ô"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) + 0.02 & ul
                us = us & "G2 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) + 0.02 & ul
            ' p cuts its bowl first, counterclockwise round the right from (ga+1, gb+2) to (ga+1,
            ' gb+4). It then returns to the left edge and cuts the stem all the way down to gb,
            ' crossing the bowl's start.
            Case "p"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb, 3) & ul
            ' q mirrors p: the left bowl of a, across to ga+2 at gb+4, then the right side down to
            ' gb.
            Case "q"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb, 3) & ul
            ' r cuts its stem at ga+0.5 down from gb+4 and back up to gb+3, then a clockwise
            ' quarter circle to (ga+1.5, gb+4) and a short flag to ga+2.
            Case "r"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' s cuts the bottom bar to ga+1.5, a counterclockwise half circle of radius 0.5 up to
            ' gb+3, and the middle bar to ga+0.5. It then cuts a clockwise half circle of radius
            ' 0.5 up to gb+4 and the top bar to the right edge.
            Case "s"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(0.5 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(0.5 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' t cuts its stem at ga+0.5 from gb+6 to gb+3, a counterclockwise quarter circle to
            ' (ga+1.5, gb+2), and the foot to ga+2. The crossbar at gb+5 runs from the left edge
            ' to ga+1.5 as a second stroke.
            Case "t"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
            ' u and û run down the left side to gb+3 and follow a counterclockwise bowl to (ga+2,
            ' gb+3) with R = gravech + 0.1. They then go up the right side to gb+4 and back down
            ' the same groove to the baseline. For gravech = 1 the bowl's lowest point is near
            ' gb+2.36, not the baseline.
            Case "u", "û"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) + 0.1 & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' v runs from the top left down to (ga+1, gb+2) and back up to the top right.
            Case "v"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' w zigzags: down to ga+0.5, up to the middle peak at (ga+1, gb+3), down to ga+1.5,
            ' and up to the right edge.
            Case "w"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + .5 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' x is the two diagonals of the x-height square, each cut as its own stroke.
            Case "x"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' y is the bowl of u with R of exactly 1, then up the right side. It then comes down
            ' to gb+1 and follows a clockwise quarter circle to (ga+1, gb), with a tail to the
            ' left edge.
            Case "y"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 1 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb, 3) & ul
            ' z is a top bar, a diagonal and a bottom bar, all in one path.
            Case "z"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' 0 is the closed loop of O followed by a separate slash from (ga, gb+3) to (ga+2,
            ' gb+5). The loop already ends at (ga, gb+3), so the rapid before the slash does not
            ' move in X or Y.
            Case "0"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G2 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
            ' 1 cuts a flag from (ga, gb+5) up to (ga+1, gb+6) and the stem down to the baseline.
            ' The base bar across the full width is a second stroke.
            Case "1"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' 2 starts at (ga, gb+5) with an arch to the right, then follows fixed-fraction arcs
            ' and points down to the left edge and along the baseline to ga+2. Machine-unit
            ' margins (+0.05, +0.1, +0.02) are added to the radii. Any moved point must still
            ' leave each radius at least half its chord.
            Case "2"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & gb + 5 * gravech & " R" & Math.Round(1 * gravech, 3) + 0.05 & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & gb + 3.74 * gravech & " R" & Math.Round(1.71 * gravech, 3) + 0.1 & ul
                us = us & "G3 X" & Math.Round(ga, 3) & " Y" & Math.Round(gb + 2.6 * gravech, 3) & " R" & Math.Round(3.47 * gravech, 3) + 0.1 & ul
                us = us & "G1 X" & Math.Round(ga, 3) & " Y" & Math.Round(gb + 2.39 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 0.31 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & " R" & Math.Round(0.35 * gravech, 3) + 0.02 & ul
                ' The extra space after the Y value leaves a trailing blank at the end of this
                ' block's text.
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & " " & ul
            ' 3 starts at the bottom left and follows a counterclockwise bowl round the right up
            ' to gb+4. It cuts in to the left edge and back out along the same middle bar, follows
            ' a second bowl up to gb+6, and ends with the top bar back to the left edge.
            Case "3"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & gb + 4 * gravech & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            ' 4 cuts the diagonal from (ga+1, gb+6) down to (ga, gb+3) and the bar across to ga+2.
            ' A separate stem at ga+1 then runs from gb+4 down to the baseline.
            Case "4"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' 5 starts at the bottom left and follows a counterclockwise bowl to (ga+1, gb+4). It
            ' then runs back to the left edge, up to gb+6, and along the top bar to the right.
            Case "5"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            ' 6 uses a clockwise half circle over the centre (ga+1, gb+3), then another under it,
            ' to close the lower loop at (ga, gb+3). A line up the left side and a last half
            ' circle over the top end the stroke at (ga+2, gb+5).
            Case "6"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G2 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
            ' 7 runs from the bottom left up the diagonal to the top right and back along the top.
            ' The bar at gb+4 is a second stroke.
            Case "7"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' 8 is one continuous path of four half circles of radius 1 about the centres (ga+1,
            ' gb+3) and (ga+1, gb+5). It cuts the left half of the lower loop upward, the right
            ' half of the upper loop, the left half of the upper loop back down, and the right
            ' half of the lower loop, ending where it started.
            Case "8"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
            ' 9 passes under the centre (ga+1, gb+3) to the right side and goes up to gb+5. It
            ' then runs counterclockwise over the top to the left edge and counterclockwise under
            ' to (ga+2, gb+5), closing the head on the right side.
            Case "9"
                gravx = gravx + Math.Round(2.25 * gravech, 1) : lgx = lgx + Math.Round(2.25 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G3 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & ga + 2 * gravech & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G3 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
            ' Punctuation advances by 2 or 3 gravech. Here gravx takes the exact product while lgx
            ' takes it rounded to one decimal: with gravech = 0.33, gravx gains 0.66 and lgx gains
            ' 0.7. The dot itself is a zero-length cut at (ga+1, gb+2).
            Case "."
                gravx = gravx + ((2 * gravech)) : lgx = lgx + Math.Round(2 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
            ' ? cuts an arch over the top, fixed-fraction arcs turning in to the centre line, and
            ' a short stem down to gb+2.48. A rapid lift follows, then a plunge at (ga+1, gb+2.15)
            ' with no move after it; the common lift closes that dot.
            Case "?"
                gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & gb + 5 * gravech & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1.37 * gravech, 3) & " Y" & Math.Round(gb + 3.97 * gravech, 3) & " R" & Math.Round(1.71 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3.19 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2.48 * gravech, 3) & ul
                us = us & "G0 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2.15 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
            ' ! cuts the dot at the baseline first, then, after a lift, the bar from gb+3 up to
            ' gb+6, both at ga+1.
            Case "!"
                gravx = gravx + ((2 * gravech)) : lgx = lgx + Math.Round(2 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            ' , is a single short slant from (ga, gb+2) to (ga+1, gb+3).
            Case ","
                gravx = gravx + ((2 * gravech)) : lgx = lgx + Math.Round(2 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
            ' ; is the comma's slant followed by a dot at (ga+1, gb+4), cut as a zero-length move.
            Case ";"
                gravx = gravx + ((2 * gravech)) : lgx = lgx + Math.Round(2 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' The label is one double-quote character, doubled inside the literal as Visual Basic
            ' requires. It is cut as two short vertical ticks at ga+0.5 and ga+1.5, from gb+6 down
            ' to gb+5.
            Case """"
                gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
            ' - is one bar at gb+3 across the drawn width.
            Case "-"
                gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
            ' + is the same bar, then a vertical from gb+2 to gb+4 at ga+1 as a second stroke.
            Case "+"
                gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' The colon lets the advance statements sit on the Case line, and they still run only
            ' when this Case matches. / is one diagonal from (ga, gb+2) to (ga+2, gb+6).
            Case "/" : gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & gb + 2 * gravech & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
            ' = is two full-width bars, at gb+4 and gb+3.
            Case "=" : gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
            ' # cuts bars at gb+4 and gb+3. The lower bar is shifted to run from ga-0.2 to ga+1.8,
            ' so it starts 0.2 gravech left of the cell. Two slants from gb+2 to gb+5 then start
            ' at ga and ga+1.
            Case "#" : gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga - 0.2 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1.8 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
            ' @ cuts an outer loop, open on the right, from (ga+2, gb+2) round to (ga+2, gb+5),
            ' then down to gb+3.5. Three clockwise arcs of radius 1.5 gravech follow through
            ' (ga+1, gb+2.5) and (ga+0.2, gb+4) to (ga+1, gb+5), then a line runs out to (ga+2,
            ' gb+5).
            Case "@" : gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G2 X" & xp & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 3.5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round((gb + 2.5 * gravech), 3) & " R" & 1.5 * gravech & ul
                us = us & "G2 X" & Math.Round(ga + 0.2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & " R" & Math.Round(1.5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & " R" & Math.Round(1.5 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
            ' ( cuts a quarter circle from (ga+2, gb+2) in to ga+1, runs straight up to gb+5, and
            ' ends with a quarter circle out to (ga+2, gb+6). ) is the mirror image, cut with G3
            ' starting from the left edge.
            Case "("
                gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
            Case ")"
                gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G3 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 3 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 5 * gravech, 3) & ul
                us = us & "G3 X" & xp & " Y" & Math.Round(gb + 6 * gravech, 3) & " R" & Math.Round(1 * gravech, 3) & ul
            ' µ cuts a tail from (ga, gb) up to the stem at ga+0.5, the stem to gb+4 and back down
            ' to gb+2.5, then a quarter circle to the bottom. The bottom bar, a quarter circle up
            ' to ga+2, and the right side to gb+4 complete it.
            Case "µ"
                gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & Math.Round(gb, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 0.5 * gravech, 3) & " Y" & Math.Round(gb + 2.5 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & " R" & Math.Round(0.5 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 1.5 * gravech, 3) & " Y" & Math.Round(gb + 2 * gravech, 3) & ul
                us = us & "G3 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2.5 * gravech, 3) & " R" & Math.Round(0.5 * gravech, 3) & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 4 * gravech, 3) & ul
            ' % cuts the slash first. The small circle of radius 0.5 centred at (ga+0.5, gb+5.5)
            ' is reached by a G1 at Z1 and cut as two half circles. The second circle, centred at
            ' (ga+1.5, gb+2.5), is reached by a rapid.
            Case "%"
                gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
                us = us & "G0 X" & xp & " Y" & gb + 2 * gravech & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G1 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 6 * gravech, 3) & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G1 X" & xp & " Y" & Math.Round(gb + 5.5 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 5.5 * gravech, 3) & " R" & Math.Round(0.5 * gravech, 3) & ul
                us = us & "G2 X" & xp & " Y" & Math.Round(gb + 5.5 * gravech, 3) & " R" & .5 * gravech & ul
                us = us & "G1 Z" & 1 & ul
                us = us & "G0 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2.5 * gravech, 3) & ul
                us = us & "G1 Z" & gravprof & ul
                us = us & "G2 X" & Math.Round(ga + 2 * gravech, 3) & " Y" & Math.Round(gb + 2.5 * gravech, 3) & " R" & Math.Round(0.5 * gravech, 3) & ul
                us = us & "G2 X" & Math.Round(ga + 1 * gravech, 3) & " Y" & Math.Round(gb + 2.5 * gravech, 3) & " R" & Math.Round(0.5 * gravech, 3) & ul
            ' A space and the typographic apostrophe cut nothing. They only advance by 3 gravech,
            ' and the call still returns the lift block.
            Case " ", "’"
                gravx = gravx + ((3 * gravech)) : lgx = lgx + Math.Round(3 * gravech, 1)
            ' "[" acts as a line break: gravx returns to pointpublic.X, lgx restarts at 0, and
            ' gravy drops by 6 gravech, the full cell height. With gravech = 1 and gravy = 0, the
            ' next line has gb = -6, so its capitals top out at Y 0, the same level this line's
            ' descenders reach.
            Case "["
                gravx = pointpublic.X : lgx = 0
                gravy = gravy - (6 * gravech)
        End Select
        ' Every path through the Select, matched or not, ends with this rapid lift, so the text
        ' returned for any character leaves the tool at Z1.
        us = us & "G0 Z" & 1 & ul
        ' The returned text holds only motion lines. gravx, gravy and lgx have already been
        ' updated as a side effect of the call.
        Return us
    End Function


End Class
