Option Strict On
Option Explicit On

Namespace My.Resources

    ' Risorse del gioco (immagini dei pulsanti e suoni), definite in Resources.resx.
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("_2048_the_game.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Blue_question_mark_icon1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Blue_question_mark_icon1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttAnimazioneOff() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttAnimazioneOff"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttAnimazioneOn() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttAnimazioneOn"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttAudioOff() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttAudioOff"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttAudioOn() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttAudioOn"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttAutocompletamento() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttAutocompletamento"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttAvvia() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttAvvia"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttAzzera() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttAzzera"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttRegistra() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttRegistra"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttRegistraBW() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttRegistraBW"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttRivedi() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttRivedi"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttRivediBW() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttRivediBW"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property buttUndo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("buttUndo"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property classifica() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("classifica"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property d() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("d"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icons8_return_48() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icons8_return_48"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info_icon_0021() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info_icon_0021"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property l() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("l"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Logo_2048() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Logo_2048"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pause_512px_1102252_easyicon_net() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pause_512px_1102252_easyicon_net"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property r() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("r"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property u() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("u"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VGOMyMove() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("VGOMyMove")
            End Get
        End Property

        Friend ReadOnly Property win() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("win")
            End Get
        End Property
    End Module
End Namespace
