''' <summary>
''' Edits bitmap pixels in place. Each routine locks the bits, copies the whole locked buffer into a
''' managed array, rewrites four bytes per pixel in B,G,R,A order, then copies the array back and
''' unlocks. mBitmap_Clear fills every pixel with one color. mBitmap_SetMaskColor replaces the color
''' channels but keeps each pixel's alpha. mBitmap_MakeColor adds a color and scales alpha, clamping
''' each channel through toByte. mBitmap_ToFormat32bppArgb_g redraws a bitmap into a new
''' Format32bppArgb bitmap, which matches the fixed four bytes per pixel the editing routines step
''' by.
''' </summary>
Module mBitmap
    ''' <summary>
    ''' cが透明色になります
    ''' </summary>
    Public Sub mBitmap_Clear(ByRef bmp As Bitmap, ByVal c As Color)

        Dim ImSzY As Integer  'bmpの高さ
        Dim ImSzX As Integer  'bmpの幅
        Dim x As Integer
        Dim y As Integer
        Dim BufPos As Integer  'Buffer配列上の位置
        Dim Buffer() As Byte  'ピクセルデータの格納場所
        Dim hBuffer As IntPtr  'Bufferの開始アドレス
        Dim byte4 As Integer '1ピクセルに必要なバイト数を4
        'デフォルト設定で使用されているので変更しない
        byte4 = 4

        'ロック
        Dim bmd As Imaging.BitmapData = bmp.LockBits( _
                New Rectangle(0, 0, bmp.Width, bmp.Height), _
                System.Drawing.Imaging.ImageLockMode.ReadWrite, _
                bmp.PixelFormat)

        '開始位置
        hBuffer = bmd.Scan0

        'バッファ用意
        ReDim Buffer(bmd.Stride * bmp.Height - 1)

        'コピー
        Runtime.InteropServices. _
            Marshal.Copy(hBuffer, Buffer, 0, Buffer.Length)

        With bmd

            '幅と高さを取得
            ImSzY = .Height  '高さ
            ImSzX = .Width   '幅

            For y = 0 To ImSzY - 1

                ' Each row starts at y × Stride, because Stride can exceed Width × 4 when rows are
                ' padded. Example: Stride 400 puts pixel x 2, y 1 at byte 408.
                For x = 0 To ImSzX - 1

                    '例
                    '        ・・・
                    '.Stride・・・・・・・・
                    '        ・・・
                    'とすればy行目x列目のBufPosは

                    BufPos = y * .Stride + x * byte4

                    'ここから下を好きなように書き換える
                    '4 = α、3 = R、2 = G、1 = B　　順序がARGBであることに注意
                    Buffer(BufPos + 3) = c.A
                    Buffer(BufPos + 2) = c.R
                    Buffer(BufPos + 1) = c.G
                    Buffer(BufPos + 0) = c.B

                Next x
            Next y
        End With

        'コピー
        Runtime.InteropServices. _
            Marshal.Copy(Buffer, 0, hBuffer, Buffer.Length)

        'アンロック
        bmp.UnlockBits(bmd)

    End Sub

    Public Sub mBitmap_SetMaskColor(ByRef bmp As Bitmap, ByVal backColor As Color)
        Dim byte4 As Integer '1ピクセルに必要なバイト数を4
        ' cMaskNo starts at 0 and advances 4 bytes per pixel with no per-row jump. It lines up
        ' with pixel positions only while Stride equals Width × 4, as it does for 32-bit rows.
        Dim cMaskNo As Integer

        byte4 = 4

        '　Bitmapデータに直接アクセスするための準備をする
        Dim bmd As Imaging.BitmapData = bmp.LockBits( _
                New Rectangle(0, 0, bmp.Width, bmp.Height), _
                System.Drawing.Imaging.ImageLockMode.ReadWrite, _
                bmp.PixelFormat)

        Dim nStride As Integer = bmd.Stride
        Dim nOffset As IntPtr = bmd.Scan0
        Dim arData As Byte() = New Byte(nStride * bmp.Height - 1) {}
        'byteオフセットと最後の位置の配列を作成する
        System.Runtime.InteropServices. _
            Marshal.Copy(nOffset, arData, 0, arData.Length)

        For h As Integer = 0 To bmd.Height - 1
            For w As Integer = 0 To bmd.Width - 1
                'Bitmapデータの配列から色情報を読み込み
                arData(cMaskNo + 3) = arData(cMaskNo + 3)
                arData(cMaskNo + 0) = backColor.B
                arData(cMaskNo + 1) = backColor.G
                arData(cMaskNo + 2) = backColor.R
                cMaskNo = cMaskNo + byte4
            Next w
        Next h

        '　Bitmapデータに転写する
        System.Runtime.InteropServices. _
            Marshal.Copy(arData, 0, nOffset, arData.Length)

        '　Marshalロック解除
        bmp.UnlockBits(bmd)
    End Sub

    Public Sub mBitmap_MakeColor(ByRef bmp As Bitmap, ByVal c As Color)

        Dim byte4 As Integer '1ピクセルに必要なバイト数を4
        byte4 = 4

        ' Starts as Nothing so the Catch block can tell whether LockBits succeeded before it tries
        ' to unlock.
        Dim bmd As Imaging.BitmapData = Nothing
        Try
            bmd = bmp.LockBits( _
            New Rectangle(0, 0, bmp.Width, bmp.Height), _
            System.Drawing.Imaging.ImageLockMode.ReadWrite, _
            bmp.PixelFormat)

            Dim nStride As Integer = bmd.Stride
            Dim nOffset As IntPtr = bmd.Scan0
            Dim arData As Byte() = New Byte(nStride * bmp.Height - 1) {}
            Dim cMaskNo As Integer

            System.Runtime.InteropServices. _
                Marshal.Copy(nOffset, arData, 0, arData.Length)

            'ただし、アルファ補正は255 のときは255 で補正されるようにする必要があります。255 の1/2 （補正後127）は除算の結果を +0.5 して四捨五入してはいけません。
            Dim av As Single = c.A / 255.0

            For h As Integer = 0 To bmd.Height - 1
                For w As Integer = 0 To bmd.Width - 1
                    'Bitmapデータの配列から色情報を読み込み
                    Dim ia As Integer = arData(cMaskNo + 3) * av
                    ' The sums can reach 510, and toByte clamps them to 255.
                    Dim ir As Integer = arData(cMaskNo + 2) + c.R
                    Dim ig As Integer = arData(cMaskNo + 1) + c.G
                    Dim ib As Integer = arData(cMaskNo + 0) + c.B
                    arData(cMaskNo + 3) = toByte(ia)
                    arData(cMaskNo + 2) = toByte(ir)
                    arData(cMaskNo + 1) = toByte(ig)
                    arData(cMaskNo + 0) = toByte(ib)

                    cMaskNo = cMaskNo + byte4
                Next
            Next

            System.Runtime.InteropServices. _
                Marshal.Copy(arData, 0, nOffset, arData.Length)

            bmp.UnlockBits(bmd)
            ' Cleared right after unlocking, so a later exception does not make the Catch block
            ' unlock a second time.
            bmd = Nothing

            arData = Nothing

        Catch ex As Exception
            ' Releases the lock on failure and breaks into an attached debugger. It then rethrows
            ' the original exception.
            If bmd IsNot Nothing Then bmp.UnlockBits(bmd)
            If System.Diagnostics.Debugger.IsAttached Then System.Diagnostics.Debugger.Break()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Clamps to 0..255: 300 becomes 255 and -5 becomes 0.
    ''' </summary>
    Public Function toByte(ByVal val As Integer) As Byte
        If val > 255 Then
            toByte = 255
        ElseIf val < 0 Then
            toByte = 0
        Else
            toByte = CByte(val)
        End If
    End Function

    Public Sub mBitmap_ToFormat32bppArgb_g(ByRef bmp_dest As Bitmap, ByRef bmp_src As Bitmap)

        ' Drawing the source at full size into a new 32bpp ARGB bitmap converts its pixel format.
        ' The Graphics object is disposed here, but the new bitmap is left to the caller.
        bmp_dest = New Bitmap(bmp_src.Width, bmp_src.Height, Imaging.PixelFormat.Format32bppArgb)
        Dim g = Graphics.FromImage(bmp_dest)
        g.DrawImage(bmp_src, 0, 0, bmp_src.Width, bmp_src.Height)
        g.Dispose()
    End Sub

    ''' <summary>
    ''' ByRef lets this clear the caller's variable, so a second call on the same variable does
    ''' nothing.
    ''' </summary>
    Public Sub mBitmap_Dispose(ByRef bmp As Bitmap)
        If bmp IsNot Nothing Then
            bmp.Dispose()
            bmp = Nothing
        End If
    End Sub

End Module
