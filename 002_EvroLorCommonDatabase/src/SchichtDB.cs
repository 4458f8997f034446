/*
 * Shift (Schicht) operations on top of the generic group-context methods of GruppeKontextDB. Typed
 * collections of Zeitprofil and Schicht are converted to and from IKontext or IGruppenKontext.
 * Direct casts are used, so an element of another type throws InvalidCastException.
 * ErmittleSchichtenDerGruppeGueltigAm combines SchichtenErmitteln with the validity range and
 * IstTagImSchichtVersatz to decide which shifts apply on a given day.
 */
using System;
using System.Collections.Generic;

using Evrolor.Common.Core;
using System.Collections.ObjectModel;
using Evrolor.Zeiterfassung.Data;

namespace EvroLor.CommonDatabase
{
    public class SchichtDB : GruppeKontextDB
    {
        /// <summary>
        /// Returns the time profiles not yet assigned to the group, as Zeitprofil.
        /// </summary>
        public static ObservableCollection<Zeitprofil> ErmittleNichtZugeordneteZeitprofile(UInt64 gruppenId)
        {
            ObservableCollection<Zeitprofil> zeitprofile = new ObservableCollection<Zeitprofil>();

            foreach (IKontext k in ErmittleNichtZugeordneteKontexte(gruppenId, KontextTyp.Zeitprofil))
            {
                zeitprofile.Add((Zeitprofil)k);
            }
            return zeitprofile;
        }

        public static Schicht ErmittleSchicht(UInt64 schichtId)
        {
            return (Schicht)ErmittleGruppenkontext(schichtId);
        }

        public static ObservableCollection<Schicht> SchichtenErmitteln(UInt64 gruppenId)
        {
            ObservableCollection<Schicht> schicht = new ObservableCollection<Schicht>();

            // Assigned contexts of type Zeitprofil are returned as group contexts and cast to
            // Schicht.
            foreach (IGruppenKontext k in ErmittleZugeordneteKontexte(gruppenId, KontextTyp.Zeitprofil))
            {
                schicht.Add((Schicht)k);
            }

            return schicht;
        }

        /// <summary>
        /// Copies the profiles into an IKontext collection and assigns them all to the group with
        /// the same validity, colours, offset and priority. Returns the ids the base method
        /// returns.
        /// </summary>
        public static List<UInt64> SchichtenErstellen(UInt64 gruppenId, ObservableCollection<Zeitprofil> zeitprofile, DateTimeOffset von, DateTimeOffset? bis, bool aktiv, int? vFarbe, int? hFarbe, int versatzAmEnde, int prioritaet)
        {
            ObservableCollection<IKontext> kontext = new ObservableCollection<IKontext>();
            foreach (Zeitprofil z in zeitprofile)
            {
                kontext.Add(z);
            }
            return KontexteGruppeZuordnen(gruppenId, kontext, von, bis, aktiv, vFarbe, hFarbe, versatzAmEnde, prioritaet);
        }

        public static List<UInt64> SchichtErstellen(UInt64 gruppenId, Zeitprofil zeitprofil, DateTimeOffset von, DateTimeOffset? bis, bool aktiv, int? vFarbe, int? hFarbe, int versatzAmEnde, int prioritaet)
        {
            ObservableCollection<IKontext> kontext = new ObservableCollection<IKontext>();
            kontext.Add(zeitprofil);
            return KontexteGruppeZuordnen(gruppenId, kontext, von, bis, aktiv, vFarbe, hFarbe, versatzAmEnde, prioritaet);
        }

        public static bool SchichtenLoeschen(ObservableCollection<Schicht> schichten)
        {
            ObservableCollection<IGruppenKontext> kontexte = new ObservableCollection<IGruppenKontext>();
            foreach (Schicht s in schichten)
            {
                kontexte.Add(s);
            }
            return GruppenkontexteLoeschen(kontexte);
        }

        public static bool SchichtLoeschen(UInt64 schichtId)
        {
            return GruppenkontextLoeschen(schichtId);
        }

        public static bool SchichtLoeschen(Schicht schicht)
        {
            return GruppenkontextLoeschen(schicht.Id);
        }

        public static bool SchichtAendern(Schicht schicht)
        {
            return GruppenkontextAendern(schicht);
        }

        public static ObservableCollection<Schicht> SchichtenDesZeitprofilsErmitteln(Zeitprofil zp)
        {
            ObservableCollection<Schicht> schichten = new ObservableCollection<Schicht>();

            foreach (IGruppenKontext k in ErmittleGruppenkontexte(zp))
            {
                schichten.Add((Schicht)k);
            }
            return schichten;
        }

        public static ObservableCollection<Schicht> SchichtenErmitteln(bool auchGeloeschte)
        {
            ObservableCollection<Schicht> schicht = new ObservableCollection<Schicht>();
            foreach (IGruppenKontext k in ErmittleZugeordneteKontexte(KontextTyp.Zeitprofil, auchGeloeschte))
            {
                schicht.Add((Schicht)k);
            }
            return schicht;

        }

        /// <summary>
        /// The shift runs in cycles of 7 + VersatzAmEnde days counted from GueltigVon. The first 7
        /// days of each cycle are shift days; the remaining days are offset days. Example:
        /// VersatzAmEnde 2 gives a 9-day cycle, so day 5 gives 5 and is not offset, days 7 and 8
        /// give 7 and 8 and are offset, and day 9 gives 0 and is not offset. An offset of 0 or less
        /// never marks a day.
        /// </summary>
        public static bool IstTagImSchichtVersatz(Schicht schicht, DateTimeOffset t)
        {
            bool versetzt = false;
            if (schicht.VersatzAmEnde > 0)
            {
                // vergangene Tage seit der Schichtgültigkeit
                TimeSpan tspan = t - schicht.GueltigVon;
                // The cast truncates, so 6.9 elapsed days count as day 6.
                int tage = (int)tspan.TotalDays;
                if ((tage % (schicht.VersatzAmEnde + 7)) < 7 || 
                        ((tage % (schicht.VersatzAmEnde + 7)) == schicht.VersatzAmEnde+7 ))
                {
                    versetzt = false;
                }
                else
                {
                    versetzt = true;
                }
            }
            return versetzt;
        }

        /// <summary>
        /// Returns the group's active shifts whose range includes the given time and for which that
        /// day is not an offset day. A null GueltigBis means the shift has no end.
        /// </summary>
        public static ObservableCollection<Schicht> ErmittleSchichtenDerGruppeGueltigAm(UInt64 gruppeId, DateTime tagesdatum)
        {
            ObservableCollection<Schicht> result = new ObservableCollection<Schicht>();
            ObservableCollection<Schicht> schichten = SchichtenErmitteln(gruppeId);

            foreach (Schicht schicht in schichten)
            {
                // Reads the date and clock time in the shift's own offset, so the time is compared
                // in the same offset as GueltigVon.
                DateTimeOffset tagOffset = new DateTimeOffset(tagesdatum.Year, tagesdatum.Month, tagesdatum.Day, tagesdatum.Hour, tagesdatum.Minute, tagesdatum.Second, tagesdatum.Millisecond, schicht.GueltigVon.Offset);

                if ((schicht.Aktiv == true) && (schicht.GueltigVon <= tagOffset))
                {
                    if (schicht.GueltigBis != null)
                    {
                        // GueltigBis is inclusive: a shift ending exactly at tagOffset still
                        // applies.
                        if (schicht.GueltigBis.Value < tagOffset)
                            continue;
                    }

                    // Prüfung auf anhängende Schichttage unter Berücksichtigung der Schichtversatzzeit am Ende
                    if (!IstTagImSchichtVersatz(schicht, tagOffset))
                    {
                        result.Add(schicht);
                    }
                }
            }
            return result;
        }
    }
}
