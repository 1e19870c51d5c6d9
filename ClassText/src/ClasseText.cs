/*
 * Holds display strings as public static fields in a class and a nested class, read directly by
 * name with no methods or lookup. Each field gets its literal before its class's statics are first
 * used, and the outer and nested classes initialise separately. None is readonly or const, so any
 * code can overwrite a label at runtime, and every later reader sees the new text.
 */
namespace ClassText
{
   /// <summary>
   /// Contains only general captions and the nested class, with no instance state, so members are
   /// reached through the type name rather than an instance.
   /// </summary>
   public class ClasseText
    {
       /// <summary>
       /// OK and Annuler here are separate fields from the same-named ones inside EcranSelecteurs,
       /// so reassigning one pair leaves the other untouched and callers must use the qualified
       /// name they mean.
       /// </summary>
       public static string OK = "OK";
       public static string Annuler = "Annuler";
       /// <summary>
       /// EcranSelecteurs.jours holds a second copy of this text, and the two can drift apart if
       /// either is reassigned.
       /// </summary>
       public static string jours = "jours";

       /// <summary>
       /// Nested public class of static strings, reached as ClasseText.EcranSelecteurs plus the
       /// field name. Field names mirror their text, with spaces and punctuation turned into
       /// underscores or dropped and accented letters kept, which C# identifiers allow.
       /// </summary>
       public class EcranSelecteurs 
       {

	        public static string animal_gestant_avec_chaleur_ou_saillie = "animal gestant avec chaleur ou saillie ";
	        /// <summary>
	        /// Upper-case captions ending in a colon, like this one, sit beside the lower-case
	        /// condition text declared next to them, such as the pregnant-animal wording just
	        /// above.
	        /// </summary>
	        public static string AVORTEMENT_POSSIBLE = "AVORTEMENT POSSIBLE:";
	        public static string Plus_de_2_chaleurs_ou_saillies_sur_une_période_de_25_jours = "Plus de 2 chaleurs ou saillies sur une période de  25 jours";
	        public static string CYCLE_ANORMAL = "CYCLE ANORMAL:";
	        public static string Troupeau = "Troupeau";
	        public static string Contrôle_laitier = "Contrôle laitier:";
            public static string aucun = "aucun";
	        public static string officiel = "officiel";
	        public static string régulier = "régulier";
	        public static string Stabulation = "Stabulation:";
	        public static string Attachée = "Attachée";
	        public static string Libre = "Libre";
	        public static string Contrôle_de_la_maladie = "Contrôle de la maladie";
	        public static string Contrôle_de_la_mammite = "Contrôle de la mammite";
	        public static string Troupeau_pur_sang_exposition_vente = "Troupeau pur sang (exposition, vente)";
	        public static string Création_automatique_des_veaux = "Création automatique des veaux";
	        public static string Sélection_des_animaux = "Sélection des animaux:";
	        public static string CP12_vétérinaire = "CP12 vétérinaire:";
	        public static string Vétérinaire = "Vétérinaire:";
	        public static string Télécopieur = "Télécopieur:";
	        public static string Ville = "Ville:";
	        public static string Nim = "Nim:";
	        public static string FPLQ = "FPLQ:";
	        public static string Nip_PATLQ = "Nip PATLQ:";
	        public static string Répertoire = "Répertoire:";
	        public static string Contrôle = "Contrôle:";
	        public static string Tél_nuit = "Tél. nuit:";
	        public static string CCL = "C.C.L.:";
	        public static string Référence_CP12 = "Référence CP12:";
	        public static string Téléphone = "Téléphone:";
	        public static string Province = "Province:";
	        public static string Code_Postal = "Code Postal:";
	        public static string Adresse = "Adresse:";
	        public static string Nom_du_producteur = "Nom du producteur:";
	        public static string Nom_du_troupeau = "Nom du troupeau:";
	        public static string Reproduction = "Reproduction";
	        public static string vêlage_en_retard_depuis = "vêlage en retard depuis:";
	        public static string RETARD_AU_VÊLAGE = "RETARD AU VÊLAGE:";
	        public static string EXAMEN_POST_PARTUM = "EXAMEN POST-PARTUM:";
	        /// <summary>
	        /// Ends with a trailing space, as the pregnant-animal label does, so text appended
	        /// directly stays separated: concatenating it with "45" yields "animal qui a vêlé
	        /// depuis 45".
	        /// </summary>
	        public static string animal_qui_a_vêlé_depuis = "animal qui a vêlé depuis ";
	        public static string ANOESTRUS_TAURE = "ANOESTRUS TAURE:";
	        public static string taure_âgée_de = "taure âgée de:";
	        /// <summary>
	        /// Same text as the outer ClasseText.jours and reads as a unit after a count, so "60 "
	        /// + jours gives "60 jours".
	        /// </summary>
	        public static string jours = "jours";
	        public static string fois = "fois";
	        public static string sans_chaleur_ni_saillie_observée_depuis = "sans chaleur ni saillie observée depuis:";
	        public static string ANOESTRUS_VACHE = "ANOESTRUS VACHE:";
	        public static string vache_ouverte_depuis = "vache ouverte depuis:";
	        /// <summary>
	        /// Differs from sans_chaleur_ni_saillie_observée_depuis only in its last word, so the
	        /// two fields are not interchangeable.
	        /// </summary>
	        public static string sans_chaleur_ni_saillie_observée_puis = "sans chaleur ni saillie observée puis:";
	        public static string DIAGNOSTIC_DE_GESTATION = "DIAGNOSTIC DE GESTATION:";
	        public static string dernière_saillie_depuis = "dernière saillie depuis:";
	        public static string SAILLIES_RÉPÉTÉES = "SAILLIES RÉPÉTÉES:";
	        public static string vache_non_gestante_saillie_au_moins = "vache non gestante saillie au moins:";
	        public static string VACHE_PROBLÈME_EN_REPRODUCTION = "VACHE PROBLÈME EN REPRODUCTION:";
	        public static string si_diagnostic_de_gestation_fait_avant = "si diagnostic de gestation fait avant:";
	        public static string confirmation_après = "confirmation après:";
	        public static string métite_pus_kyste_ovarien = "métite, pus, kyste ovarien";
	        public static string VÉRIFICATION_DE_GESTATION = "VÉRIFICATION DE GESTATION:";
	        public static string EXAMEN_PRÉ_SAILLIE = "EXAMEN PRÉ-SAILLIE:";
	        public static string examen_des_taures_âgées_de = "examen des taures âgées de:";
	        public static string jours_post_vêlage = "jours post-vêlage";
	        public static string JMR_AABP = "(JMR AABP)";
	        public static string JMR = "(JMR)";
	        public static string vache_à_plus_de = "vache à plus de:";
	        public static string vache = "vache:";
	        public static string primipare = "primipare:";
	        public static string taure = "taure:";
	        public static string PÉRIODE_D_ATTENTE = "PÉRIODE D'ATTENTE:";
	        public static string CALENDRIER_DES_CHALEURS = "CALENDRIER DES CHALEURS:";
	        public static string Maladies_et_régie = "Maladies et régie";
	        public static string ACTES_PRÉVENTIFS_ET_RÉGIE_voir_aide = "ACTES PRÉVENTIFS ET RÉGIE (voir aide)";
	        /// <summary>
	        /// Text only, with no arithmetic: the field holds the literal characters "*1000", and
	        /// nothing here scales any value.
	        /// </summary>
	        public static string Nombre_1000 = "*1000";
	        /// <summary>
	        /// The range is plain text, and nothing in this class checks that an entered value
	        /// falls inside it.
	        /// </summary>
	        public static string Nombre_1_0_à_5_0 = "(1.0 à 5.0)";
	        public static string maximum = "maximum";
	        public static string CELLULES_SOMATIQUES_vache_à_examiner_pour_CCS_anormal = "CELLULES SOMATIQUES: vache à examiner pour CCS anormal";
	        public static string EXAMEN_MAMMAIRE = "EXAMEN MAMMAIRE";
	        public static string EXAMEN_LOCOMOTEUR = "EXAMEN LOCOMOTEUR";
	        public static string mammite_trauma_aux_trayons = "mammite, trauma aux trayons";
	        public static string ainmal_avec_piétin_bleime_boiterie = "ainmal avec piétin, bleime, boiterie";
	        public static string minimum = "minimum";
	        public static string augmentation = "augmentation";
	        public static string Contacts = "Contacts";
	        public static string Équipement_de_traite = "Équipement de traite";
	        public static string Description = "Description:";
	        public static string Courriel = "Courriel:";
	        public static string Responsable = "Responsable:";
	        public static string Compagnie = "Compagnie:";
	        public static string Alimentation = "Alimentation";
	        /// <summary>
	        /// ClasseText also has fields named OK and Annuler, so these nested copies must be read
	        /// as ClasseText.EcranSelecteurs.OK and ClasseText.EcranSelecteurs.Annuler.
	        /// </summary>
	        public static string OK = "OK";
	        public static string Annuler = "Annuler";
	        public static string Sélecteurs = "Sélecteurs";
	        /// <summary>
	        /// Single all-caps words such as NUMERO and NOM carry no trailing colon, unlike the
	        /// colon-ended form labels above.
	        /// </summary>
	        public static string NUMERO = "NUMERO";
	        public static string NOM = "NOM";
	        public static string CONTRÔLE_EN_MAJUSCULE = "CONTRÔLE";
	        public static string IDEN_2 = "IDEN. 2";
	        public static string Codes = "Codes";
	        /// <summary>
	        /// The field name is singular while its text is plural, so code referencing Commentaire
	        /// displays "Commentaires".
	        /// </summary>
	        public static string Commentaire = "Commentaires";

       }


    }
}
