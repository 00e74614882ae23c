Namespace My.Resources

    ''' <summary>The project's images, read from Resources.resx.</summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("alraro.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property G大() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("G大"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property G小() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("G小"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NEWのアイコン6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NEWのアイコン6"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _22062更新小２() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_22062更新小２"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206ゴミ箱大() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206ゴミ箱大"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206ゴミ箱小() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206ゴミ箱小"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206スマホ大() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206スマホ大"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206スマートフォン中() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206スマートフォン中"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206ダウンロード() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206ダウンロード"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206ダウンロード大() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206ダウンロード大"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206ネット() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206ネット"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206バツ4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206バツ4"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206バツ8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206バツ8"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206プラス大() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206プラス大"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206星白大() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206星白大"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206更新大() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206更新大"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206検索大() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206検索大"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206矢印黒右() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206矢印黒右"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206矢印黒左() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206矢印黒左"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _2206設定大1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_2206設定大1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _ループらせん() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_ループらせん"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property フォルダアイコン12__2_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("フォルダアイコン12__2_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property フォルダアイコン14() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("フォルダアイコン14"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 日本大() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("日本大"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 更新ボタン２() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("更新ボタン２"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property 登る大() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("登る大"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
