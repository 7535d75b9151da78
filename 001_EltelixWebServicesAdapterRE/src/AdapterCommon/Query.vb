Namespace Global.Eltelix.WebServices.Adapter.Common.Query

  ''' <summary>
  ''' Query field ids of the custom solicitor query (bbQTCUSTOM): the solicitor's record id, name,
  ''' type, start and end date; filters on the constituent, its type, the code value group and the
  ''' solicitor type.
  ''' </summary>
  Public Enum FieldID
    PI_SPO_ID = 910001
    PI_CV_DESCRIPTION = 910002
    PI_SOL_STAT_CODE = 910003
    PI_SP_START_DATE = 910004
    PI_SP_END_DATE = 910005
    PI_CN_CON_ID = 910006
    PI_CN_CNT_TPE_ID = 910007
    PI_SO_GRP_CV_ID = 910008
    PI_SPO_CV_ID = 910009
  End Enum

  ''' <summary>
  ''' Code value groups, as the text of their number: solicitor types are the code table of
  ''' solicitor types.
  ''' </summary>
  Public NotInheritable Class RECodeValueGroupID
    Public Const SolicitorTypes As String = "5030"
  End Class

End Namespace
