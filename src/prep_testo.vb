Module prep_testo
    Public spieg_abaco, spieg_ass, spieg_cal_vel, spieg_cerchi_sett, spieg_ingr_rettangolo_ok, spieg_ingr_sh_ok As Object
    Public spieg_linea_spezz, spieg_mod_triangolo_ok, spieg_operaz, spieg_punti_ret_ok1, spieg_ricopri_superf_ok, spieg_rotaz_pol_reg_ret_ok As Object
    Public spieg_scrivi, spieg_scrivi_etich_mezzo_t, spieg_scrivi_tab_mezzo_t_6, spieg_scrivi_tab_t4_3, spieg_scrivi_tab_t_3, spieg_segmento_ok As Object
    Public spieg_spost_im, spieg_spost_im_ins1_ok, spieg_trasl_pol_reg_ret_ok As Object

    'the texts come with the issue "Texts"
    Public Sub prep_testi()
    End Sub
End Module
