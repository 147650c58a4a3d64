var m9 = "<p><a download='results.txt' href='data:text/plain;charset=utf-8," + encodeURIComponent(resultText) + "'><input type='button' value='Save results to file'></a></p>";
