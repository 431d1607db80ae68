''' <summary>
''' Holds the Italian instructions shown to the pupil for each kind of exercise, one public variable
''' per kind. prep_testi assigns all of them at once, and until it runs each variable is Nothing.
''' The texts only describe the controls to the pupil, so a change in how an exercise reads keys or
''' clicks needs the matching text changed here.
''' </summary>
Module prep_testo
    ''' <summary>
    ''' Every name in these four declarations is typed As Object, since the As clause applies to the
    ''' whole list.
    ''' </summary>
    Public spieg_abaco, spieg_ass, spieg_cal_vel, spieg_cerchi_sett, spieg_ingr_rettangolo_ok, spieg_ingr_sh_ok As Object
    Public spieg_linea_spezz, spieg_mod_triangolo_ok, spieg_operaz, spieg_punti_ret_ok1, spieg_ricopri_superf_ok, spieg_rotaz_pol_reg_ret_ok As Object
    Public spieg_scrivi, spieg_scrivi_etich_mezzo_t, spieg_scrivi_tab_mezzo_t_6, spieg_scrivi_tab_t4_3, spieg_scrivi_tab_t_3, spieg_segmento_ok As Object
    Public spieg_spost_im, spieg_spost_im_ins1_ok, spieg_trasl_pol_reg_ret_ok As Object

    ''' <summary>
    ''' It makes only plain string assignments, so calling it again sets the same texts.
    ''' </summary>
    Public Sub prep_testi()

        ' It says each wrong key is recorded, that typing waits for the right character, and that
        ' Enter moves to the next label.
        spieg_scrivi_tab_t_3 = "Scrivere la risposta nel cartellino in cui si trova il cursore. Bisogna porre attenzione nello schiacciare i tasti giusti: ogni errore di battitura viene registrato immediatamente e la scrittura non procede fino a quando non si schiaccia il carattere richiesto. Quando si è completato un cartellino bisogna premere 'Invio' per passare al successivo."

        ' It is like the one above, adding that the answer replaces the dots (..) when they are
        ' present.
        spieg_scrivi_tab_mezzo_t_6 = "Scrivere la risposta nel cartellino in cui si trova il cursore, al posto dei puntini (..) se ci sono. Ogni errore di battitura viene registrato immediatamente e la scrittura non procede fino a quando non si schiaccia il carattere richiesto. Dopo ogni cartellino premere 'Invio' per passare al successivo."

        spieg_scrivi_etich_mezzo_t = "Completare la risposta scrivendo il numero al posto dei puntini del cartellino. Ogni errore di battitura viene registrato. Alla fine premere 'Invio'."

        ' It asks for copied data with the unit attached and no spaces, as in 40dm or 24€, and
        ' tells the pupil to type € with AltGr+E.
        spieg_scrivi = "Scrivere nel cartellino giallo in cui si trova il cursore il numero richiesto (al posto dei puntini, se ci sono). Quando si copia un dato del problema bisogna scrivere il numero con la sua marca attaccata, senza spazi: per esempio 40dm, 24€, 2,2hg, 3/4. Il simbolo € si ottiene tenendo premuto il tasto 'AltGr' e schiacciando la E. Ogni errore di battitura viene registrato. Dopo ogni cartellino premere 'Invio' per passare al successivo."

        ' The whole division is typed in one label, with the colon as its sign, as in 15:5=3.
        spieg_scrivi_tab_t4_3 = "Scrivere nel cartellino giallo tutta la divisione con il suo risultato, senza spazi, per esempio 15:5=3. Il segno della divisione sono i due punti (:). Ogni errore di battitura viene registrato. Alla fine premere il tasto 'Invio' della tastiera."

        ' It matches the squared paper of p_operaz: one digit per cell, with the cursor moving on
        ' by itself after a right digit. A dash replaces the zero under the units of the second
        ' partial product and the zero before a remainder, and r follows the remainder.
        spieg_operaz = "Scrivere una cifra alla volta nel quadretto in cui si trova il cursore: dopo ogni cifra giusta il cursore passa da solo al quadretto successivo. Le cifre si scrivono nell'ordine in cui si calcolano, come sul quaderno. Nelle moltiplicazioni al posto dello zero sotto le unità del secondo prodotto parziale si scrive il trattino (-); nelle divisioni si scrive il trattino al posto dello zero davanti al resto e la lettera r dopo il resto. La virgola si scrive con il tasto della virgola. Ogni tasto sbagliato viene registrato come errore."

        spieg_cal_vel = "Scrivere il risultato di ogni operazione nel suo cartellino e premere 'Invio' per passare all'operazione successiva. Il tempo a disposizione è limitato: bisogna completare tutti i risultati prima che il tempo finisca. Ogni errore di battitura viene registrato."

        ' Pairs are made by clicking a yellow label and then its violet one, and a wrong pair
        ' counts an error but may be retried.
        spieg_ass = "Per associare due cartellini si fa clic con il tasto sinistro del mouse su un cartellino giallo e poi sul cartellino viola che gli corrisponde. Se l'associazione è giusta i due cartellini restano uniti; se è sbagliata viene registrato un errore e si può riprovare. Bisogna associare tutti i cartellini gialli."

        ' A left click on a rod adds a bead and a right click removes one, as on the abacus of
        ' p_abaco, where each rod shows its digit in beads.
        spieg_abaco = "Per mettere una pallina su un'asta si fa clic sull'asta con il tasto sinistro del mouse; per togliere una pallina si fa clic sull'asta con il tasto destro. Quando sull'abaco è rappresentato il numero richiesto premere 'Invio'."

        spieg_ricopri_superf_ok = "Per mettere una tessera quadrata si fa clic con il tasto sinistro del mouse sul rettangolo, nel posto dove va la tessera; per togliere una tessera si fa clic su di essa con il tasto destro. Quando la superficie è tutta ricoperta premere 'Invio'. Nei cartellini gialli si scrive la risposta e poi si preme 'Invio'; ogni errore di battitura viene registrato."

        spieg_spost_im = "Per spostare un oggetto si preme il tasto sinistro del mouse sopra l'oggetto e, tenendolo premuto, si muove il mouse fino al posto giusto; lì si lascia il tasto. Quando ogni oggetto è al suo posto premere 'Invio'."

        ' It is for the sets of p_elliss and p_2elliss: a label in both sets goes where the
        ' ellipses overlap, and a label in neither stays outside.
        spieg_spost_im_ins1_ok = "Per mettere un cartellino in un insieme si preme il tasto sinistro del mouse sopra il cartellino e, tenendolo premuto, lo si trascina dentro l'insieme; poi si lascia il tasto. Un cartellino che appartiene a due insiemi va messo nella parte comune, dove gli insiemi si sovrappongono; quelli che non appartengono a nessun insieme restano fuori. Alla fine premere 'Invio'."

        spieg_cerchi_sett = "Per colorare gli spicchi dei cerchi si tiene premuto il tasto sinistro del mouse e si passa il puntatore sopra gli spicchi. Per cancellare il colore si fa lo stesso tenendo premuto il tasto destro. Quando è colorata la parte richiesta premere 'Invio' (il pulsante 'OK')."

        ' The right and left arrows add and remove a column of squares, and the down and up arrows
        ' add and remove a row.
        spieg_ingr_rettangolo_ok = "Il rettangolo si cambia con i tasti delle frecce: la freccia a destra aggiunge una colonna di quadretti e la freccia a sinistra la toglie; la freccia in basso aggiunge una riga di quadretti e la freccia in alto la toglie. Quando il rettangolo è giusto premere 'Invio'."

        spieg_ingr_sh_ok = "La figura si cambia con i tasti delle frecce: la freccia a destra la allarga e la freccia a sinistra la restringe; la freccia in alto la allunga verso l'alto e la freccia in basso la accorcia. Quando la figura ha la grandezza giusta premere 'Invio'."

        ' Points are clicked in order, each one joined to the previous, and the space bar removes
        ' the last.
        spieg_linea_spezz = "Per tracciare la linea si fa clic con il tasto sinistro del mouse sui punti del grafico, uno dopo l'altro: ogni punto viene unito al precedente. Per cancellare l'ultimo punto si schiaccia la barra spaziatrice. Alla fine premere il pulsante 'OK'."

        spieg_segmento_ok = "Per tracciare il segmento si fa clic con il tasto sinistro del mouse sul punto in cui comincia e poi sul punto in cui finisce. Per cancellare l'ultimo punto si schiaccia la barra spaziatrice. Alla fine premere il pulsante 'OK'."

        ' Each click on a grid crossing is checked at once, and a wrong one counts as an error.
        spieg_punti_ret_ok1 = "Per segnare un punto si fa clic con il tasto sinistro del mouse sull'incrocio delle linee del reticolo dove si trova il punto. Ogni clic viene controllato subito: un clic nel posto sbagliato viene registrato come errore. Quando tutti i punti sono segnati premere 'Invio'."

        spieg_mod_triangolo_ok = "Il triangolo si cambia spostando uno dei suoi vertici con i tasti delle frecce: in alto, in basso, a destra e a sinistra. Quando il triangolo è del tipo richiesto premere 'Invio'."

        ' Each arrow press moves the figure by one square, and p_p sets Cont1 and cont2, where
        ' these moves are counted, to zero on each new sheet.
        spieg_trasl_pol_reg_ret_ok = "La figura si sposta con i tasti delle frecce: ogni volta che si schiaccia una freccia la figura si sposta di un quadretto nella direzione della freccia. Quando la figura è arrivata al posto giusto premere 'Invio'."

        ' The right arrow turns the figure clockwise and the left one anticlockwise, by the same
        ' angle for every press.
        spieg_rotaz_pol_reg_ret_ok = "La figura ruota con i tasti delle frecce: la freccia a destra la fa ruotare in senso orario, la freccia a sinistra in senso antiorario. Ogni volta che si schiaccia una freccia la figura ruota sempre dello stesso angolo. Quando la figura ha ruotato dell'angolo richiesto premere 'Invio'."

    End Sub
End Module
