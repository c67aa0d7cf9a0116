' Writes straight line segments to the file open under the number maindxf. Each segment starts
' with the same seven header tokens from ml, then gives a start point and an end point, with every
' coordinate preceded by its ml label, and ends with a closing ml token. Every coordinate is
' itamavx, itamavy, itamavz or itamavz1, or a fixed offset from one of them, so the callers must
' set those fields and open maindxf first. JDOWAXDOTSUTUD and JDOWAXDOTSUTUD1 write a horizontal
' span with vertical segments ending on it, while SETUGOYO1 and SETUGOYO2 each write one
' horizontal segment of fixed length. Segments are appended in call order.
Partial Public Class maincad
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Base coordinates read by every method. itamavx is the first coordinate, itamavy is the
    ''' second coordinate of every end point, and itamavz and itamavz1 give the start of vertical
    ''' segments. They are held as Object, so additions such as itamavx + 18100 are resolved at run
    ''' time from the stored value.
    ''' </summary>
    Dim itamavx As Object
    Dim itamavy As Object
    Dim itamavz As Object
    Dim itamavz1 As Object
    ''' <summary>
    ''' File number passed to every PrintLine. It must name a file already opened for output, or
    ''' each write throws.
    ''' </summary>
    Dim maindxf As Integer

    ''' <summary>
    ''' Writes four segments: a span from itamavx to itamavx + 18100 at itamavy, verticals at both
    ''' ends from itamavz to itamavy, and a vertical at itamavx + 9100 starting at itamavz1. For
    ''' example, x = 1000, y = 500, z = 2000 and z1 = 1500 give (1000,500)-(19100,500),
    ''' (1000,2000)-(1000,500), (19100,2000)-(19100,500) and (10100,1500)-(10100,500).
    ''' </summary>
    Private Sub JDOWAXDOTSUTUD()

        ' These seven header tokens go out in this fixed order before each segment. Every segment
        ' repeats them as separate copies, so a format change must be made in each copy.
        PrintLine(maindxf, ml.ConvCROLINE)
        PrintLine(maindxf, ml.ConvLAYER0)
        PrintLine(maindxf, ml.tmpConvCROTYPEtuyp0)
        PrintLine(maindxf, ml.ConvCROLAYER)
        PrintLine(maindxf, ml.ConvCROFLAGS)
        PrintLine(maindxf, ml.ConvCROCOLOR7)
        PrintLine(maindxf, ml.ConvCROGROUPCODE)

        ' Each value line follows its label line: start first coordinate, start second coordinate,
        ' end first coordinate, end second coordinate, then the closing token.
        PrintLine(maindxf, ml.ConvCROCOORD_10)
        PrintLine(maindxf, itamavx)
        PrintLine(maindxf, ml.ConvCROCOORD20)
        PrintLine(maindxf, itamavy)
        PrintLine(maindxf, ml.ConvCROCOORD_11)
        PrintLine(maindxf, itamavx + 18100)
        PrintLine(maindxf, ml.ConvCROCOORD21)
        PrintLine(maindxf, itamavy)
        PrintLine(maindxf, ml.ConvCROCOORD_CLOSE)

        PrintLine(maindxf, ml.ConvCROLINE)
        PrintLine(maindxf, ml.ConvLAYER0)
        PrintLine(maindxf, ml.tmpConvCROTYPEtuyp0)
        PrintLine(maindxf, ml.ConvCROLAYER)
        PrintLine(maindxf, ml.ConvCROFLAGS)
        PrintLine(maindxf, ml.ConvCROCOLOR7)
        PrintLine(maindxf, ml.ConvCROGROUPCODE)

        ' Only the start point uses itamavz, and the end point returns to itamavy, so this
        ' vertical meets the span at its start.
        PrintLine(maindxf, ml.ConvCROCOORD_10)
        PrintLine(maindxf, itamavx)
        PrintLine(maindxf, ml.ConvCROCOORD20)
        PrintLine(maindxf, itamavz)
        PrintLine(maindxf, ml.ConvCROCOORD_11)
        PrintLine(maindxf, itamavx)
        PrintLine(maindxf, ml.ConvCROCOORD21)
        PrintLine(maindxf, itamavy)
        PrintLine(maindxf, ml.ConvCROCOORD_CLOSE)

        PrintLine(maindxf, ml.ConvCROLINE)
        PrintLine(maindxf, ml.ConvLAYER0)
        PrintLine(maindxf, ml.tmpConvCROTYPEtuyp0)
        PrintLine(maindxf, ml.ConvCROLAYER)
        PrintLine(maindxf, ml.ConvCROFLAGS)
        PrintLine(maindxf, ml.ConvCROCOLOR7)
        PrintLine(maindxf, ml.ConvCROGROUPCODE)

        ' Same vertical at the far end, at itamavx + 18100, which matches the span's end point
        ' exactly.
        PrintLine(maindxf, ml.ConvCROCOORD_10)
        PrintLine(maindxf, itamavx + 18100)
        PrintLine(maindxf, ml.ConvCROCOORD20)
        PrintLine(maindxf, itamavz)
        PrintLine(maindxf, ml.ConvCROCOORD_11)
        PrintLine(maindxf, itamavx + 18100)
        PrintLine(maindxf, ml.ConvCROCOORD21)
        PrintLine(maindxf, itamavy)
        PrintLine(maindxf, ml.ConvCROCOORD_CLOSE)

        PrintLine(maindxf, ml.ConvCROLINE)
        PrintLine(maindxf, ml.ConvLAYER0)
        PrintLine(maindxf, ml.tmpConvCROTYPEtuyp0)
        PrintLine(maindxf, ml.ConvCROLAYER)
        PrintLine(maindxf, ml.ConvCROFLAGS)
        PrintLine(maindxf, ml.ConvCROCOLOR7)
        PrintLine(maindxf, ml.ConvCROGROUPCODE)

        ' This vertical starts at itamavz1 rather than itamavz, so its length is set independently
        ' of the two end verticals.
        PrintLine(maindxf, ml.ConvCROCOORD_10)
        PrintLine(maindxf, itamavx + 9100)
        PrintLine(maindxf, ml.ConvCROCOORD20)
        PrintLine(maindxf, itamavz1)
        PrintLine(maindxf, ml.ConvCROCOORD_11)
        PrintLine(maindxf, itamavx + 9100)
        PrintLine(maindxf, ml.ConvCROCOORD21)
        PrintLine(maindxf, itamavy)
        PrintLine(maindxf, ml.ConvCROCOORD_CLOSE)

    End Sub

    ''' <summary>
    ''' Writes the same span and two end verticals as JDOWAXDOTSUTUD but omits the vertical at
    ''' itamavx + 9100, giving three segments in all.
    ''' </summary>
    Private Sub JDOWAXDOTSUTUD1()

        PrintLine(maindxf, ml.ConvCROLINE)
        PrintLine(maindxf, ml.ConvLAYER0)
        PrintLine(maindxf, ml.tmpConvCROTYPEtuyp0)
        PrintLine(maindxf, ml.ConvCROLAYER)
        PrintLine(maindxf, ml.ConvCROFLAGS)
        PrintLine(maindxf, ml.ConvCROCOLOR7)
        PrintLine(maindxf, ml.ConvCROGROUPCODE)

        PrintLine(maindxf, ml.ConvCROCOORD_10)
        PrintLine(maindxf, itamavx)
        PrintLine(maindxf, ml.ConvCROCOORD20)
        PrintLine(maindxf, itamavy)
        PrintLine(maindxf, ml.ConvCROCOORD_11)
        PrintLine(maindxf, itamavx + 18100)
        PrintLine(maindxf, ml.ConvCROCOORD21)
        PrintLine(maindxf, itamavy)
        PrintLine(maindxf, ml.ConvCROCOORD_CLOSE)

        PrintLine(maindxf, ml.ConvCROLINE)
        PrintLine(maindxf, ml.ConvLAYER0)
        PrintLine(maindxf, ml.tmpConvCROTYPEtuyp0)
        PrintLine(maindxf, ml.ConvCROLAYER)
        PrintLine(maindxf, ml.ConvCROFLAGS)
        PrintLine(maindxf, ml.ConvCROCOLOR7)
        PrintLine(maindxf, ml.ConvCROGROUPCODE)

        PrintLine(maindxf, ml.ConvCROCOORD_10)
        PrintLine(maindxf, itamavx)
        PrintLine(maindxf, ml.ConvCROCOORD20)
        PrintLine(maindxf, itamavz)
        PrintLine(maindxf, ml.ConvCROCOORD_11)
        PrintLine(maindxf, itamavx)
        PrintLine(maindxf, ml.ConvCROCOORD21)
        PrintLine(maindxf, itamavy)
        PrintLine(maindxf, ml.ConvCROCOORD_CLOSE)

        PrintLine(maindxf, ml.ConvCROLINE)
        PrintLine(maindxf, ml.ConvLAYER0)
        PrintLine(maindxf, ml.tmpConvCROTYPEtuyp0)
        PrintLine(maindxf, ml.ConvCROLAYER)
        PrintLine(maindxf, ml.ConvCROFLAGS)
        PrintLine(maindxf, ml.ConvCROCOLOR7)
        PrintLine(maindxf, ml.ConvCROGROUPCODE)

        PrintLine(maindxf, ml.ConvCROCOORD_10)
        PrintLine(maindxf, itamavx + 18100)
        PrintLine(maindxf, ml.ConvCROCOORD20)
        PrintLine(maindxf, itamavz)
        PrintLine(maindxf, ml.ConvCROCOORD_11)
        PrintLine(maindxf, itamavx + 18100)
        PrintLine(maindxf, ml.ConvCROCOORD21)
        PrintLine(maindxf, itamavy)
        PrintLine(maindxf, ml.ConvCROCOORD_CLOSE)

    End Sub

    ''' <summary>
    ''' Writes one horizontal segment from (itamavx, itamavy), with its length chosen by
    ''' mh.SetugoDXFChk.
    ''' </summary>
    Private Sub SETUGOYO1()

        ' A value of 0 gives length 11000, and any other value gives 10000. With itamavx = 1000,
        ' the end point's first coordinate is 12000 or 11000.
        If mh.SetugoDXFChk = 0 Then

            PrintLine(maindxf, ml.ConvCROLINE)
            PrintLine(maindxf, ml.ConvLAYER0)
            PrintLine(maindxf, ml.tmpConvCROTYPEtuyp0)
            PrintLine(maindxf, ml.ConvCROLAYER)
            PrintLine(maindxf, ml.ConvCROFLAGS)
            PrintLine(maindxf, ml.ConvCROCOLOR7)
            PrintLine(maindxf, ml.ConvCROGROUPCODE)

            PrintLine(maindxf, ml.ConvCROCOORD_10)
            PrintLine(maindxf, itamavx)
            PrintLine(maindxf, ml.ConvCROCOORD20)
            PrintLine(maindxf, itamavy)
            PrintLine(maindxf, ml.ConvCROCOORD_11)
            PrintLine(maindxf, itamavx + 11000)
            PrintLine(maindxf, ml.ConvCROCOORD21)
            PrintLine(maindxf, itamavy)
            PrintLine(maindxf, ml.ConvCROCOORD_CLOSE)

        Else

            PrintLine(maindxf, ml.ConvCROLINE)
            PrintLine(maindxf, ml.ConvLAYER0)
            PrintLine(maindxf, ml.tmpConvCROTYPEtuyp0)
            PrintLine(maindxf, ml.ConvCROLAYER)
            PrintLine(maindxf, ml.ConvCROFLAGS)
            PrintLine(maindxf, ml.ConvCROCOLOR7)
            PrintLine(maindxf, ml.ConvCROGROUPCODE)

            PrintLine(maindxf, ml.ConvCROCOORD_10)
            PrintLine(maindxf, itamavx)
            PrintLine(maindxf, ml.ConvCROCOORD20)
            PrintLine(maindxf, itamavy)
            PrintLine(maindxf, ml.ConvCROCOORD_11)
            PrintLine(maindxf, itamavx + 10000)
            PrintLine(maindxf, ml.ConvCROCOORD21)
            PrintLine(maindxf, itamavy)
            PrintLine(maindxf, ml.ConvCROCOORD_CLOSE)

        End If


    End Sub


    ''' <summary>
    ''' Writes one horizontal segment from (itamavx, itamavy) to (itamavx + 9500, itamavy) with no
    ''' branch. With itamavx = 1000, the end point's first coordinate is 10500.
    ''' </summary>
    Private Sub SETUGOYO2()

        PrintLine(maindxf, ml.ConvCROLINE)
        PrintLine(maindxf, ml.ConvLAYER0)
        PrintLine(maindxf, ml.tmpConvCROTYPEtuyp0)
        PrintLine(maindxf, ml.ConvCROLAYER)
        PrintLine(maindxf, ml.ConvCROFLAGS)
        PrintLine(maindxf, ml.ConvCROCOLOR7)
        PrintLine(maindxf, ml.ConvCROGROUPCODE)

        PrintLine(maindxf, ml.ConvCROCOORD_10)
        PrintLine(maindxf, itamavx)
        PrintLine(maindxf, ml.ConvCROCOORD20)
        PrintLine(maindxf, itamavy)
        PrintLine(maindxf, ml.ConvCROCOORD_11)
        PrintLine(maindxf, itamavx + 9500)
        PrintLine(maindxf, ml.ConvCROCOORD21)
        PrintLine(maindxf, itamavy)
        PrintLine(maindxf, ml.ConvCROCOORD_CLOSE)


    End Sub


End Class
