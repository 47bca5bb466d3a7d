# Confidence intervals of the CCME Water Quality Index; CI.vb sources this file from beside the
# program. m is the ratio matrix: rows are samples, columns parameters, NA where there is no test;
# a ratio above 1 is a failed test, and its excursion is the ratio less 1.

# F1, F2, F3 and the index, as a 4x1 matrix.
AllInd <- function(m) {
  tested <- !is.na(m)
  failed <- tested & m > 1
  tests <- sum(tested)
  parameters <- sum(colSums(tested) > 0)
  F1 <- if (parameters > 0) sum(colSums(failed) > 0) / parameters * 100 else 0
  F2 <- if (tests > 0) sum(failed) / tests * 100 else 0
  nse <- sum(m[failed] - 1) / tests
  F3 <- nse / (0.01 * nse + 0.01)
  WQI <- 100 - sqrt(F1^2 + F2^2 + F3^2) / 1.732
  matrix(c(F1, F2, F3, WQI), 4, 1)
}

# Row based 95th percentile confidence interval using 1000 iterations: the 2.5th and 97.5th
# percentiles of the index of 1000 resamples of the rows, drawn with replacement.
BootCIRow <- function(m) {
  wqi <- replicate(1000, AllInd(m[sample(nrow(m), replace = TRUE), , drop = FALSE])[4, 1])
  quantile(wqi, c(0.025, 0.975), na.rm = TRUE, names = FALSE)
}
