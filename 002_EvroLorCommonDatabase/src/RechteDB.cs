/*
 * Answers whether a user holds a right. The UM4Right overload converts the right to its enum
 * description string; otherwise both overloads follow the same path. With an explicit userId, the
 * user is loaded via MitarbeiterDB. Without one, the logged-in user of the shared AbsenceManager
 * is asked. The ID 0 is granted every right in both cases.
 */
using EvroLor.UserManagement;
using EvroLor.Utils;
using Evrolor.Common.Core;
using Evrolor.Common;
using Evrolor.CommonDatabase;

namespace EvroLor.CommonDatabase
{
    public class RechteDB
    {
        public static bool HatRecht(UM4Right recht, ulong? userId = null)
        {
            bool hatRecht = false;
            if (userId != null)
            {
                // ID 0 is granted every right without loading a user.
                if (userId == 0)
                {
                    hatRecht = true;
                }
                else if (userId > 0)
                {
                    // Because userId is a ulong, this branch is taken for every non-zero id. The
                    // loaded User decides through HasAuthorisation.
                    User user = MitarbeiterDB.GetUser(userId.Value, false, false);

                    hatRecht = user.HasAuthorisation(EnumUtil.Description(recht));
                }
            }
            else
            {
                // nicht über die statischen Methoden im MitarbeiterDB-Code gehen, da sie NULL zurück gab
                AbsenceUser user = SingletoneUM.Instance.am.LoggedUser;

                if (user.ID == 0)
                {
                    hatRecht = true;
                }
                else if (user.ID > 0)
                {
                    hatRecht = user.HasAuthorisation(EnumUtil.Description(recht));
                }
            }

            return hatRecht;
        }

        /// <summary>
        /// Same rules as the UM4Right overload, but the right is passed as a raw string with no
        /// description lookup.
        /// </summary>
        public static bool HatRecht(string recht, ulong? userId = null)
        {
            bool hatRecht = false;
            if (userId != null)
            {
                if (userId == 0)
                {
                    hatRecht = true;
                }
                else if (userId > 0)
                {
                    User user = MitarbeiterDB.GetUser(userId.Value, false, false);

                    hatRecht = user.HasAuthorisation(recht);
                }
            }
            else
            {
                // nicht über die statischen Methoden im MitarbeiterDB-Code gehen, da sie NULL zurück gab
                AbsenceUser user = SingletoneUM.Instance.am.LoggedUser;

                if (user.ID == 0)
                {
                    hatRecht = true;
                }
                else if (user.ID > 0)
                {
                    hatRecht = user.HasAuthorisation(recht);
                }
            }

            return hatRecht;
        }
    }
}
