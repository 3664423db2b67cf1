Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' みまもりノートの画像リソース（My\Resources\Resources.resx）
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PRJ_MimamoriNote.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        ''' <summary>選択ボタンの画像</summary>
        Friend ReadOnly Property B_選択_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("B_選択_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>削除ボタンの画像</summary>
        Friend ReadOnly Property B_削除_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("B_削除_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
