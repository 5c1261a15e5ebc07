Module m_basGlobal
    ''' <summary>
    ''' Timer1_Tick counts its one-second ticks up to this value, so the list reloads every
    ''' f_intInterval + 1 seconds. frmOption changes it.
    ''' </summary>
    Friend f_intInterval As Integer = 4     '自動更新の間隔
End Module
