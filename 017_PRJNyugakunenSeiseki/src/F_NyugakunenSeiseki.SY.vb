Partial Public Class F_NyugakunenSeiseki
    Inherits ComControl.ComHimaFormB

#Region "システムマスタ"
    ''' <summary>
    ''' 学期マスタ（G_SY の L_SY_GAKI。画面のコードは修飾せずに使う）
    ''' </summary>
    Private ReadOnly Property L_SY_GAKI As ComSys.LIST_SY_GAKI
        Get
            ' Each property reads G_SY at every access, and no field on this form holds the list.
            Return ComDB.DBGlobal.G_SY.L_SY_GAKI
        End Get
    End Property

    ''' <summary>
    ''' 観点マスタ（G_SY の L_SY_KANTEN）
    ''' </summary>
    Private ReadOnly Property L_SY_KANTEN As ComSys.LIST_SY_KANTEN
        Get
            ' The concept master is read the same way, from the shared G_SY.
            Return ComDB.DBGlobal.G_SY.L_SY_KANTEN
        End Get
    End Property

    ''' <summary>
    ''' 教科マスタ（G_SY の L_SY_SUBJECT）
    ''' </summary>
    Private ReadOnly Property L_SY_SUBJECT As ComSys.LIST_SY_SUBJECT
        Get
            ' The subject master is also read from G_SY at each access.
            Return ComDB.DBGlobal.G_SY.L_SY_SUBJECT
        End Get
    End Property
#End Region

End Class
