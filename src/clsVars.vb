''' <summary>
''' Holds one record's values as public fields with no logic of its own, so callers fill and read
''' them directly, and every String starts as Nothing, every Integer as 0 and every Boolean as False
''' until assigned.
''' </summary>
Public Class clsVars
    Public report_title_header As String
    Public report_title As String
    Public report_orig_value As String
    Public report_review_value As String
    Public report_reason As String
    Public report_match As String
    Public length As Integer
    Public field_start_position As Integer
    Public location As String
    Public form_desc As String
    Public disabled As Boolean
    Public disabled_qa As Boolean
    Public checklist_status As String
    Public read_only As Boolean
    Public invalid_values As String
    Public contributing_pps_score As String
    Public invalid_value As Boolean
    Public export_order As Integer
    Public newid As Integer
    Public fieldname As String
    Public edittype As Integer
    Public origval As String
    Public ajudval As String
    Public denomcnt As Integer
    Public matchcnt As Integer
    Public matchcod As String
    Public matchcntadjudorig As Integer
    Public matchcodadjudorig As String
    Public reason As String
    Public title As String
    Public notes As String
    Public include_var_base As Boolean
    Public include_data_entry_base As Boolean
    Public screen As String
    ''' <summary>
    ''' Stays Nothing until a caller assigns a Collection, so using its members before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Public lookup As Collection
    Public displayed_on_screen As Boolean
    Public IsActive As String
    Public IsOptional As String
    Public itm_sect_srt_id As String
    Public number_maximum_text As String
    Public number_minimum_text As String
    ''' <summary>
    ''' The numeric bounds are stored as String, so any comparison needs a conversion.
    ''' </summary>
    Public number_maximum As String
    Public number_minimum As String
    Public date_partial As Boolean
    Public itm_mstr_key As String
End Class
