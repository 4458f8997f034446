/*
 * Keeps one process-wide cache, created lazily with double-checked locking, that maps an employee
 * ID to the group list from MitarbeiterDB.ErmittleGruppenDesMitarbeiters. GetGruppenMa loads and
 * stores the list on the first request for an ID and returns the stored list after that.
 * DelGruppenMa drops the list, so the next request reloads it. The cache also carries a settable,
 * string-keyed dictionary of ArbeitszeitDefinition lists that this class never fills.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Evrolor.Zeiterfassung.Data;
using Evrolor.Common.Core;
using log4net;
using System.Reflection;
using Evrolor.Common;
using Evrolor.CommonDatabase;

namespace EvroLor.CommonDatabase
{
	public class DBCache
	{
		private static readonly ILog Log = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

		/// <summary>
		/// Volatile so that a thread reading it outside the lock sees the finished object, not a
		/// partly built one.
		/// </summary>
		private static volatile DBCache instance;
		private static object syncRoot = new Object();

		private Dictionary<UInt64, ObservableCollection<GruppenMitarbeiter>> cacheGrupenMitarbeiter = new Dictionary<UInt64, ObservableCollection<GruppenMitarbeiter>>();

		


		private DBCache()
		{
			
		}

		/// <summary>
		/// Singleton Zugriff.
		/// </summary>
		public static DBCache Instance
		{
			get
			{
				try
				{
					if (instance == null)
					{
						Log.Debug("DB Instance angefragt und noch nicht erstellt");
						lock (syncRoot)
						{
							Log.Debug("DB Instance vom Thread angefragt");
							// Second check inside the lock: two threads that both saw null earlier
							// would otherwise each create a cache.
							if (instance == null)
							{
								Log.Debug("DB Instance für Thread erstellt");
								instance = new DBCache();
							}
						}
					}
				}
				catch (Exception exp)
				{
					Console.WriteLine("DBCache.Instance(): " + exp.Message);
				}

				return instance;
			}


			// Assigning null makes the next get build a fresh, empty cache.
			set
			{
				instance = value;
			}
		}


		public Dictionary<string, List<ArbeitszeitDefinition>> AZDefinitionenDerWochentage { get; set; } = new Dictionary<string, List<ArbeitszeitDefinition>>();

		/// <summary>
		/// Gruppen zu einem Mitarbeiter
		/// </summary>
		/// <param name="mitarbeiter">Mitarbeiter</param>
		/// <returns>Liste der Gruppen.</returns>
		public ObservableCollection<GruppenMitarbeiter> GetGruppenMa(Mitarbeiter mitarbeiter)
		{
			ObservableCollection<GruppenMitarbeiter> ocGruppen = null;

			// Lookup and load share one lock, so two threads asking for the same uncached ID
			// cannot both reach Add, which throws on a duplicate key.
			lock (cacheGrupenMitarbeiter)
			{
				//nur einen Versuch
				foreach (UInt64 Id in cacheGrupenMitarbeiter.Keys)
				{
					if (Id == mitarbeiter.ID)
						if (cacheGrupenMitarbeiter.TryGetValue(Id, out ocGruppen))
							break;
				}


				//falls nicht vorhanden Hinzufügen
				if (ocGruppen == null)
				{
					ocGruppen = AddGruppen(mitarbeiter);
				}
			}

			return ocGruppen;
		}

		private ObservableCollection<GruppenMitarbeiter> AddGruppen(Mitarbeiter mitarbeiter)
		{

			ObservableCollection<GruppenMitarbeiter> ocGruppen = MitarbeiterDB.ErmittleGruppenDesMitarbeiters(mitarbeiter);
			cacheGrupenMitarbeiter.Add(mitarbeiter.ID, ocGruppen);
			return ocGruppen;
		}


		/// <summary>
		/// Entfernt die Gruppen eines Mitarbeiters aus dem Cache
		/// </summary>
		/// <param name="Id">Id des Mitarbeiters</param>
		public bool DelGruppenMa(UInt64 Id)
		{
			bool Ok = false;

			lock (cacheGrupenMitarbeiter)
			{
				foreach (UInt64 mitarbeiterID in cacheGrupenMitarbeiter.Keys)
				{
					if (mitarbeiterID == Id)
					{
						cacheGrupenMitarbeiter.Remove(mitarbeiterID);
						// Leaving the loop right after Remove avoids enumerating a changed
						// dictionary, which throws InvalidOperationException.
						break;
					}
				}
			}

			return Ok;
		}



	}
}
