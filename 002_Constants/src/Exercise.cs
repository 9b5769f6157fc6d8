/*
 * Names the exercise servlets, the EXID and EXTransactionCode columns and a fixed parameter count.
 * It also holds two integer transaction codes, one for modifying and one for cancelling an
 * exercise.
 */
using System;

namespace Constants
{
    public class Exercise
    {
        public static String SERVLET_NAME_PRE_EDIT_EXERCISE = "PreEditExercise";
        public static String EX_ID = "EXID";
        public static String EX_TRANSCODE = "EXTransactionCode";

        public static int NUMBER_OF_ORDER_PARAMETERS = 82;
        public static String SERVLET_NAME_EXERCISE_ORDER = "AddExercise";
        public static String SERVLET_NAME_EDIT_EXERCISE = "EditExercise";
        public static String SERVLET_NAME_DELETE_EXERCISE = "DeleteExercise";

        /// <summary>
        /// These two codes are ints, unlike the string constants around them, so they compare with
        /// numbers without any parsing.
        /// </summary>
        public static int EXERCISE_MODIFICATION_TRANSCODE = 4005;
        public static int EXERCISE_CANCELLATION_TRANSCODE = 4008;
    }
}
