' Wraps a Direct3D pixel shader, built either by compiling HLSL source for a given entry function
' and profile or by loading assembly text. Callers can then fill constant register c0 through
' setConstant. Both build paths first strip, through getHankaku, every character outside codes 1
' to 126. HLSL failures propagate to the caller, while assembly failures leave ps as Nothing.
' dispose releases the shader and clears the field so it can be called again.
Imports Microsoft.DirectX
Imports Microsoft.DirectX.Direct3D
Imports System.Text.RegularExpressions

Public Class cShader
    ''' <summary>
    ''' Default profile for create_hlsl; PS3 selects pixel shader model 3.0 instead.
    ''' </summary>
    Private Const PS2 As String = "ps_2_0"
    Private Const PS3 As String = "ps_3_0"
    ''' <summary>
    ''' シェーダー
    ''' </summary>
    ''' <remarks></remarks>
    Public ps As PixelShader
    ''' <summary>
    ''' レジスター値(変換元, 変換先, 比率, Alpha)
    ''' </summary>
    ''' <remarks></remarks>
    Public param As Vector4
    ''' <summary>
    ''' cShader
    ''' </summary>
    ''' <param name="dev"></param>
    ''' <param name="str_hlsl"></param>
    ''' <param name="func"></param>
    ''' <param name="version"></param>
    ''' <remarks></remarks>
    Public Sub New(ByRef dev As Device, ByVal str_hlsl As String, ByVal func As String, Optional ByVal version As String = PS2)
        Me.create_hlsl(dev, str_hlsl, func, version)
    End Sub

    Public Sub New(ByRef dev As Device, ByVal str_asm As String)
        Me.create_asm(dev, str_asm)
    End Sub

    ''' <summary>
    ''' クローン作成
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function clone() As cShader
        ' MemberwiseClone is shallow: the copy shares the original's PixelShader, so disposing
        ' either leaves the other holding a disposed shader. param is a structure, so it is
        ' copied.
        Dim x As cShader = DirectCast(Me.MemberwiseClone(), cShader)
        x.ps = Me.ps
        Return x
    End Function

    ''' <summary>
    ''' Param取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function getParam() As Vector4
        Return Me.param
    End Function

    ''' <summary>
    ''' hlsl(PS2)からシェーダー作成
    ''' </summary>
    ''' <param name="dev"></param>
    ''' <param name="str"></param>
    ''' <param name="func"></param>
    ''' <param name="version"></param>
    ''' <remarks></remarks>
    Public Sub create_hlsl(ByRef dev As Device, ByVal str As String, ByVal func As String, Optional ByVal version As String = PS2)
        ' Removes non-ASCII characters, such as full-width spaces in Japanese comments, before
        ' compiling.
        str = getHankaku(str)

        Dim a As EffectCompiler = EffectCompiler.FromString(str, Nothing, ShaderFlags.None)
        Dim s As GraphicsStream = Nothing
        ' Compilation errors are not caught and reach the caller, while Finally still frees the
        ' bytecode stream and the compiler. If compilation fails, ps keeps its previous value.
        Try
            s = a.CompileShader(func, version, ShaderFlags.None)
            Me.ps = New PixelShader(dev, s)
        Finally
            If Not s Is Nothing Then s.Dispose()
            a.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' asm(PS2)からシェーダー作成
    ''' </summary>
    ''' <param name="dev"></param>
    ''' <param name="str"></param>
    ''' <remarks></remarks>
    Public Sub create_asm(ByRef dev As Device, ByVal str As String)
        Dim a As GraphicsStream = Nothing

        Try
            str = getHankaku(str)

            '今回コンパイル済みのシェーダーからPixelShaderを作成するため、コンパイラではなくローダーを使う
            a = ShaderLoader.FromString(str, Nothing, ShaderFlags.None)

            'シェーダー作成
            Me.ps = New PixelShader(dev, a)
        Catch ex As Exception
            ' Any load or creation failure leaves ps as Nothing instead of throwing, so callers
            ' must check ps before binding it.
            Me.ps = Nothing
        Finally
            If Not a Is Nothing Then a.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' 半角英数とタブと改行のみのテキスト抽出
    ''' </summary>
    ''' <param name="str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getHankaku(ByVal str As String) As String
        ' Keeps only codes 1 to 126, which include tab, CR and LF; DEL and every non-ASCII
        ' character, such as a full-width digit, are removed.
        Dim rg As New Regex("[^\x01-\x7E]")
        Return rg.Replace(str, "")
    End Function

    ''' <summary>
    ''' レジスタの値を設定する.
    ''' </summary>
    ''' <param name="v"></param>
    ''' <remarks></remarks>
    Public Sub setConstant(ByRef d As Device, ByVal v As Vector4)
        ' Every overload writes register c0 only, and components not passed are sent as 0.
        d.SetPixelShaderConstant(0, v)
    End Sub


    Public Sub setConstant(ByRef d As Device, ByVal v1 As Single)
        d.SetPixelShaderConstant(0, New Vector4(v1, 0, 0, 0))
    End Sub

    Public Sub setConstant(ByRef d As Device, ByVal v1 As Single, ByVal v2 As Single)
        d.SetPixelShaderConstant(0, New Vector4(v1, v2, 0, 0))
    End Sub

    Public Sub setConstant(ByRef d As Device, ByVal v1 As Single, ByVal v2 As Single, ByVal v3 As Single)
        d.SetPixelShaderConstant(0, New Vector4(v1, v2, v3, 0))
    End Sub

    Public Sub setConstant(ByRef d As Device, ByVal v1 As Single, ByVal v2 As Single, ByVal v3 As Single, ByVal v4 As Single)
        d.SetPixelShaderConstant(0, New Vector4(v1, v2, v3, v4))
    End Sub

    Public Sub dispose()
        ' Clearing ps makes a second call do nothing.
        If Not Me.ps Is Nothing Then
            Me.ps.Dispose()
            Me.ps = Nothing
        End If
    End Sub

End Class
