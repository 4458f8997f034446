/*
 * Static front for authorisation lookups: both methods pass their call straight to
 * SingletoneUM.Instance.am and return its AuthorisationList unchanged.
 */
using System.Data.SqlClient;
using EvroLor.CommonDatabase;
using EvroLor.UserManagement;

namespace EvroLor.CommonDatabase
{
	public class AuthorisationDB
	{
		public static AuthorisationList GetRightsList()
		{
			AuthorisationList al = new AuthorisationList();
			return SingletoneUM.Instance.am.GetRightsList();
		}

		public static AuthorisationList GetOrgUnitAuthorisation(OrganisationalUnit unit, int konst)
		{
			return SingletoneUM.Instance.am.GetOrgUnitAuthorisation(unit, konst);
		}
	}

}
